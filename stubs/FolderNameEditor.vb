' Stand-in for System.Design's FolderNameEditor: under Mono its FolderBrowser.ShowDialog throws
' NotImplementedException. It holds only what DirBrowser uses, and hands the dialog on to
' Windows Forms' FolderBrowserDialog. It is declared in the root namespace QuariTra, where
' DirBrowser finds it before the imported System.Windows.Forms.Design one.
Public Class FolderNameEditor

    Protected Enum FolderBrowserFolder
        MyDocuments = Environment.SpecialFolder.MyDocuments
    End Enum

    Protected Class FolderBrowser

        Private mDirectoryPath As String

        Public Property Description As String
        Public Property StartLocation As FolderBrowserFolder

        Public ReadOnly Property DirectoryPath() As String
            Get
                Return mDirectoryPath
            End Get
        End Property

        Public Function ShowDialog() As DialogResult
            Using dlg As New FolderBrowserDialog
                dlg.Description = Description
                dlg.RootFolder = CType(StartLocation, Environment.SpecialFolder)
                Dim r As DialogResult = dlg.ShowDialog()
                If r = DialogResult.OK Then mDirectoryPath = dlg.SelectedPath
                Return r
            End Using
        End Function

    End Class 'FolderBrowser

End Class 'FolderNameEditor
