''' <summary>
''' The start, and the options saved to BZBezWatermarkConfig.xml in the working folder.
''' </summary>
Public Class StartTests
    Inherits FormDriver

    <Fact>
    Public Sub StartWithNoSettingsShowsTheDefaults()
        ' Filled in by the step while the program's own entry point is running, and read after it
        ' returns.
        Dim sizes As String() = Nothing
        Dim selected As String = Nothing
        Dim resize, overwriteAll As Boolean
        ' The step reads the start values and then clicks Exit, which lets RunProgram return.
        WhenShown("Form1", Sub(f)
                               Dim cbo As ComboBox = Find(Of ComboBox)(f, "cboSize")
                               sizes = cbo.Items.Cast(Of Object)().Select(Function(i) i.ToString()).ToArray()
                               selected = cbo.Text
                               resize = Find(Of CheckBox)(f, "chkResize").Checked
                               overwriteAll = Find(Of RadioButton)(f, "rbOverwriteAll").Checked
                               Find(Of Button)(f, "btnExit").PerformClick()
                           End Sub)

        ' The working folder is new and empty, so no settings file exists and the defaults apply.
        RunProgram()

        Assert.True(AllAnswered)
        Assert.Empty(Messages)
        ' Nine sizes, from 400 to 1200 in steps of 100, with 900 selected by default.
        Assert.Equal({"400 pixels", "500 pixels", "600 pixels", "700 pixels", "800 pixels", "900 pixels", "1000 pixels", "1100 pixels", "1200 pixels"}, sizes)
        Assert.Equal("900 pixels", selected)
        Assert.True(resize)
        Assert.True(overwriteAll)
    End Sub

    <Fact>
    Public Sub SavedOptionsAreRestoredAtTheNextStart()
        Using frm As Form1 = ShowForm1()
            ' Index 2 of the size list is "600 pixels".
            Find(Of ComboBox)(frm, "cboSize").SelectedIndex = 2
            ' The colour tab is shown first because PerformClick only acts on a control that can
            ' be selected.
            Find(Of TabControl)(frm, "TabControl1").SelectedIndex = 1
            Find(Of RadioButton)(frm, "rbRed").PerformClick()
            Find(Of RadioButton)(frm, "rbDark").PerformClick()
            Find(Of TabControl)(frm, "TabControl1").SelectedIndex = 2
            Find(Of RadioButton)(frm, "rbOverwriteNone").PerformClick()
            ' Saves to BZBezWatermarkConfig.xml in the working folder, which the next window reads
            ' when it starts.
            Find(Of Button)(frm, "btnSaveOpts").PerformClick()
            Assert.Equal("Options Saved.", Find(Of Label)(frm, "lblSaveOpts").Text)
        End Using

        Using frm As Form1 = ShowForm1()
            Assert.True(Find(Of CheckBox)(frm, "chkResize").Checked)
            Assert.Equal("600 pixels", Find(Of ComboBox)(frm, "cboSize").Text)
            Assert.True(Find(Of RadioButton)(frm, "rbRed").Checked)
            Assert.True(Find(Of RadioButton)(frm, "rbDark").Checked)
            Assert.True(Find(Of RadioButton)(frm, "rbOverwriteNone").Checked)
        End Using
    End Sub

    <Fact>
    Public Sub EmptySettingsFileFallsBackToTheDefaults()
        ' An empty settings file must not stop the window from starting; the checks below expect
        ' the defaults.
        File.WriteAllText("BZBezWatermarkConfig.xml", "")

        Using frm As Form1 = ShowForm1()
            Assert.True(Find(Of CheckBox)(frm, "chkResize").Checked)
            Assert.Equal("900 pixels", Find(Of ComboBox)(frm, "cboSize").Text)
        End Using
    End Sub
End Class
