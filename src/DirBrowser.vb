Imports System
Imports System.Windows.Forms
Imports System.Windows.Forms.Design
Imports System.ComponentModel

''' <summary>
''' Inherits FolderNameEditor to reach its protected FolderBrowser class.
''' </summary>
Public Class DirBrowser
    Inherits FolderNameEditor

    ' Create an instance of the folder browser dialog
    Private fb As New FolderBrowser
    Private mDescription As String
    Private mReturnPath As String

    ' Constructor takes a description as an argument
    Public Sub New(ByVal d As String)

        mDescription = d

    End Sub 'New

    ' Returns the path chosen in the dialog
    Public Function Path() As String

        ' Returns Nothing until ShowDialog has run once, and String.Empty after a cancel.
        Return mReturnPath

    End Function 'Path

    ' Function to show the dialog
    Public Overloads Function ShowDialog() As DialogResult

        ' Set the dialog description and initial location
        fb.Description = mDescription
        ' Reset before each show, so every dialog starts in My Documents.
        fb.StartLocation = FolderBrowserFolder.MyDocuments

        ' If the user clicks OK, then assign the returned path to the
        ' mReturnPath variable otherwise set to Empty String
        Dim r As DialogResult = fb.ShowDialog

        If r = DialogResult.OK Then
            mReturnPath = fb.DirectoryPath
        Else
            mReturnPath = String.Empty
        End If

        Return r

    End Function 'ShowDialog

End Class 'DirBrowser
