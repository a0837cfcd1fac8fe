Imports System.Reflection

''' <summary>
''' DirBrowser and clsDialog's dialogs, answered as a user would.
''' </summary>
Public Class DialogTests
    Inherits FormDriver

    ''' <summary>
    ''' The folder, under this test's own working folder, that holds the two small text files the
    ''' file-dialog tests pick from.
    ''' </summary>
    Private ReadOnly Files As String

    ''' <summary>
    ''' Each test gets a fresh WorkDir from FormDriver, so this folder and its files are made anew
    ''' for every test and never carry over.
    ''' </summary>
    Public Sub New()
        Files = Path.Combine(WorkDir, "files")
        Directory.CreateDirectory(Files)
        ' Not pictures: Mono's file dialog can hang when it is closed while it makes thumbnails.
        File.WriteAllText(Path.Combine(Files, "a.txt"), "a")
        File.WriteAllText(Path.Combine(Files, "b.txt"), "b")
    End Sub

    ''' <summary>When a file dialog opens, type this into its file name box and click its button.</summary>
    Private Sub TypeFileName(ByVal text As String, ByVal button As String)
        WhenShown("DialogForm", Sub(f)
                                    ' The file name box is taken to be the one control of exactly
                                    ' type ComboBox, not a subclass, with an editable drop-down;
                                    ' Single demands exactly one such box.
                                    f.Controls.OfType(Of ComboBox)().Single(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = text
                                    ' Later, so that a message box that the click opens is answered too.
                                    f.BeginInvoke(Sub() ClickButton(f, button))
                                End Sub)
    End Sub

    ''' <summary>
    ''' Queues a step that only clicks a button, used below to answer a dialog's second showing with
    ''' Cancel.
    ''' </summary>
    Private Sub ClickInDialog(ByVal button As String)
        WhenShown("DialogForm", Sub(f) ClickButton(f, button))
    End Sub

    <Fact>
    Public Sub DirBrowserOpensAtMyDocumentsAndGivesThePickedFolder()
        ' Both are set inside the step, which the timer runs while ShowDialog is modal, and are
        ' read only after it returns.
        Dim description As String = Nothing
        Dim root As String = Nothing
        WhenShown("DialogForm", Sub(f)
                                    description = f.Controls.OfType(Of Label)().Single().Text
                                    Dim tree As TreeView = f.Controls.OfType(Of TreeView)().Single()
                                    ' The tree must have a single top node, and its Tag is
                                    ' asserted below; SpecialFolder.MyDocuments and
                                    ' SpecialFolder.Personal share one value.
                                    root = tree.Nodes.Cast(Of TreeNode)().Single().Tag.ToString()
                                    ' Selecting the root itself means OK hands back the
                                    ' MyDocuments folder.
                                    tree.SelectedNode = tree.Nodes(0)
                                    ClickButton(f, "OK")
                                End Sub)
        ' Steps are taken in queue order, so this Cancel answers the second ShowDialog below, not
        ' the first.
        ClickInDialog("Cancel")
        Dim browser As New DirBrowser("Pick a folder")

        Assert.Equal(DialogResult.OK, browser.ShowDialog())
        Assert.Equal(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), browser.Path())
        Assert.Equal("Pick a folder", description)
        Assert.Equal("Personal://", root)

        Assert.Equal(DialogResult.Cancel, browser.ShowDialog())
        ' After a cancelled dialog the browser is expected to give an empty path rather than the
        ' folder picked before.
        Assert.Equal("", browser.Path())
        ' True only when every queued step was dequeued, so a dialog that never opened fails the
        ' test here.
        Assert.True(AllAnswered)
    End Sub

    <Fact>
    Public Sub OpenGivesThePickedFileAndRemembersItsFolder()
        ' Starting in WorkDir lets the relative name "files/a.txt" resolve to the Files folder.
        Dim dialogs As New clsDialog With {.strInitialOpenDirectory = WorkDir}
        TypeFileName("files/a.txt", "Open")
        ClickInDialog("Cancel")

        Assert.Equal(Path.Combine(Files, "a.txt"), dialogs.fstrGetOpenFileName())
        Assert.Equal(Path.Combine(Files, "a.txt"), dialogs.strLastOpenedFile)
        ' The picked file's folder replaces the start folder: WorkDir becomes Files.
        Assert.Equal(Files, dialogs.strInitialOpenDirectory)

        ' A cancelled open gives an empty string, while the remembered file and folder keep the
        ' first pick.
        Assert.Equal("", dialogs.fstrGetOpenFileName())
        Assert.Equal(Path.Combine(Files, "a.txt"), dialogs.strLastOpenedFile)
        Assert.Equal(Files, dialogs.strInitialOpenDirectory)
        Assert.True(AllAnswered)
    End Sub

    <Fact>
    Public Sub OpenMultipleGivesEveryPickedFileAndRemembersTheLast()
        Dim dialogs As New clsDialog With {.strInitialOpenDirectory = Files}
        ' Two quoted names in the one box select both files; the start folder is Files, so the
        ' bare names resolve there.
        TypeFileName("""a.txt"" ""b.txt""", "Open")

        Assert.Equal({Path.Combine(Files, "a.txt"), Path.Combine(Files, "b.txt")}, dialogs.fstrGetOpenFileNamesMultiple())
        ' The remembered file is the last of those picked, b.txt.
        Assert.Equal(Path.Combine(Files, "b.txt"), dialogs.strLastOpenedFile)
        Assert.True(AllAnswered)
    End Sub

    <Fact>
    Public Sub SaveGivesTheTypedNameAndRemembersItsFolder()
        Dim dialogs As New clsDialog With {.strInitialSaveDirectory = WorkDir}
        TypeFileName("files/marked.txt", "Save")
        ' The file does not exist yet: create it.
        Answer("OK")

        ' The typed relative name comes back as a full path under Files, once the message asking
        ' to create it has been answered OK.
        Assert.Equal(Path.Combine(Files, "marked.txt"), dialogs.fstrGetSaveFileName())
        Assert.Equal(Files, dialogs.strInitialSaveDirectory)
        Assert.Equal(Path.Combine(Files, "marked.txt"), dialogs.strLastSavedFile)
        Assert.True(AllAnswered)
    End Sub

    <Fact>
    Public Sub ChooseColorGivesThePickedColorOrTransparent()
        ' Click the red swatch, then OK.
        WhenShown("DialogForm", Sub(f)
                                    ' Swatches sit one level down inside the dialog's child
                                    ' controls, so the search flattens that level. Each swatch is
                                    ' matched by its type's name and by its non-public
                                    ' InternalColor, read by reflection and compared by ARGB.
                                    Dim red As Control = f.Controls.Cast(Of Control)().SelectMany(Function(c) c.Controls.Cast(Of Control)()).First(Function(c) c.GetType().Name = "SmallColorControl" AndAlso CType(c.GetType().GetProperty("InternalColor").GetValue(c), Color).ToArgb() = Color.Red.ToArgb())
                                    ' OnClick is protected on Control, so it is invoked by
                                    ' reflection to select the swatch as a mouse click would.
                                    GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(red, New Object() {EventArgs.Empty})
                                    ClickButton(f, "OK")
                                End Sub)
        ClickInDialog("Cancel")
        Dim dialogs As New clsDialog

        ' Compared by ARGB, since Color equality also compares whether a colour is a named one.
        Assert.Equal(Color.Red.ToArgb(), dialogs.clrChooseColor().ToArgb())
        ' A cancelled colour dialog gives Color.Transparent.
        Assert.Equal(Color.Transparent, dialogs.clrChooseColor())
        Assert.True(AllAnswered)
    End Sub
End Class
