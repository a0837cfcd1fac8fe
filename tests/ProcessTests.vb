Imports System.Drawing.Imaging

''' <summary>
''' Processing every JPEG of a chosen folder into its processed/ subfolder, and one file named on
''' the command line.
''' </summary>
Public Class ProcessTests
    Inherits FormDriver

    ''' <summary>
    ''' Pics holds the source pictures; Processed is its processed subfolder, where every output is
    ''' expected.
    ''' </summary>
    Private ReadOnly Pics As String
    Private ReadOnly Processed As String

    Public Sub New()
        Pics = Path.Combine(WorkDir, "pics")
        Processed = Path.Combine(Pics, "processed")
        Directory.CreateDirectory(Pics)
        ' Every test starts with a 1600x1200 a.jpg. At the default maximum of 900 it shrinks by
        ' 900/1600 = 0.5625 to 900x675.
        MakePicture(Path.Combine(Pics, "a.jpg"), 1600, 1200)
    End Sub

    ''' <summary>Select Directory, pick the pictures' folder, and Process JPG Images.</summary>
    Private Sub ProcessFolder(ByVal frm As Form1, ByVal ParamArray answers() As String)
        ' Queued before the clicks because each click runs its modal dialog before returning. The
        ' folder pick comes first, then one answer per message box that the run shows, in order.
        PickFolder(Pics)
        For Each text As String In answers
            Answer(text)
        Next
        Find(Of Button)(frm, "btnSelectDirectory").PerformClick()
        Find(Of Button)(frm, "btnProcessJPGs").PerformClick()
    End Sub

    <Fact>
    Public Sub FolderIsShrunkWatermarkedAndSavedIntoProcessed()
        ' b.JPG already fits within 900 and keeps 300x500; small.jpg is the one counted as not
        ' processed; c.png is counted neither way.
        MakePicture(Path.Combine(Pics, "b.JPG"), 300, 500)
        MakePicture(Path.Combine(Pics, "small.jpg"), 150, 100)
        MakePicture(Path.Combine(Pics, "c.png"), 1600, 1200, ImageFormat.Png)

        Using frm As Form1 = ShowForm1()
            ProcessFolder(frm)

            Assert.True(AllAnswered)
            Assert.Empty(Messages)
            Assert.Equal(Processed, Find(Of Label)(frm, "lblOutputDir").Text)
            Assert.Equal("2 File(s) Processed", Find(Of LinkLabel)(frm, "llProcessed").Text)
            Assert.Equal("1 File(s) Not Processed", Find(Of LinkLabel)(frm, "lbNotProcessed").Text)
        End Using

        ' Ordinal order puts "a.jpg" before "b.JPG". Only these two are written, so neither
        ' small.jpg nor c.png reaches the output.
        Assert.Equal({"a.jpg", "b.JPG"}, Directory.GetFiles(Processed).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f, StringComparer.Ordinal))
        Assert.Equal(New Size(900, 675), SizeOf(Path.Combine(Processed, "a.jpg")))
        Assert.Equal(New Size(300, 500), SizeOf(Path.Combine(Processed, "b.JPG")))
        ' A plain resize of the grey picture stays grey; the watermark darkens the text's pixels.
        Using output As New Bitmap(Path.Combine(Processed, "a.jpg"))
            Assert.Equal(ImageFormat.Jpeg.Guid, output.RawFormat.Guid)
            Dim marked As Integer = 0
            For x As Integer = 0 To output.Width - 1
                For y As Integer = 0 To output.Height - 1
                    ' Color.Gray has a red value of 128; a margin of 12 absorbs JPEG noise, so
                    ' only watermark pixels count.
                    If Math.Abs(CInt(output.GetPixel(x, y).R) - Color.Gray.R) > 12 Then marked += 1
                Next
            Next
            ' At least 200 marked pixels, and at most a tenth of 900x675, which is 60750.
            Assert.InRange(marked, 200, 900 * 675 \ 10)
        End Using
    End Sub

    <Fact>
    Public Sub ResizeOffKeepsTheSize()
        Using frm As Form1 = ShowForm1()
            ' With resizing off, a.jpg stays 1600x1200.
            Find(Of CheckBox)(frm, "chkResize").Checked = False
            ProcessFolder(frm)
        End Using

        Assert.Equal(New Size(1600, 1200), SizeOf(Path.Combine(Processed, "a.jpg")))
    End Sub

    <Fact>
    Public Sub ResizeWithNoSizeSelectedWritesNothing()
        Using frm As Form1 = ShowForm1()
            Find(Of CheckBox)(frm, "chkResize").Checked = False
            ' Saving with resize unchecked is expected to leave the next window with no maximum
            ' dimension selected.
            Find(Of Button)(frm, "btnSaveOpts").PerformClick()
        End Using

        Using frm As Form1 = ShowForm1()
            Find(Of CheckBox)(frm, "chkResize").Checked = True
            ' "OK" answers the message that refuses to resize without a size.
            ProcessFolder(frm, "OK")
        End Using

        Assert.True(AllAnswered)
        Assert.Equal({"You must select a Maximum Dimension if you wish to resize your images"}, Messages)
        ' The refused run writes nothing and does not even create the processed folder.
        Assert.False(Directory.Exists(Processed))
    End Sub

    <Fact>
    Public Sub OverwriteOptionsDecideOverAnExistingOutput()
        Dim existing As String = Path.Combine(Processed, "a.jpg")
        Directory.CreateDirectory(Processed)
        Using frm As Form1 = ShowForm1()
            ' PerformClick does nothing on a control that cannot be selected, as on a hidden tab
            ' page, so the overwrite options' tab is shown first.
            Find(Of TabControl)(frm, "TabControl1").SelectedIndex = 2
            Dim runWith = Function(optionName As String, answers As String()) As Size
                              ' Each run starts from a 50x50 existing output, so its size
                              ' afterwards tells whether it was overwritten (900x675) or kept
                              ' (50x50).
                              MakePicture(existing, 50, 50)
                              Find(Of RadioButton)(frm, optionName).PerformClick()
                              ProcessFolder(frm, answers)
                              Return SizeOf(existing)
                          End Function

            Assert.Equal(New Size(900, 675), runWith("rbOverwriteAll", {}))
            Assert.Equal(New Size(50, 50), runWith("rbOverwriteNone", {}))
            ' The kept file is reported through formDetails' shared list, which holds only this
            ' run's entry.
            Assert.Equal({"a.jpg -- Already Exists - not overwriting"}, formDetails.alFilesNotProcessed.ToArray())
            ' The prompt asks once per existing file: Yes overwrites it, No keeps it and records
            ' the cancellation.
            Assert.Equal(New Size(900, 675), runWith("rbPrompt", {"Yes"}))
            Assert.Equal(New Size(50, 50), runWith("rbPrompt", {"No"}))
            Assert.Equal({"a.jpg overwrite option was cancelled."}, formDetails.alFilesNotProcessed.ToArray())
        End Using

        Assert.True(AllAnswered)
        ' Only the two rbPrompt runs ask, and each message names the full path of the existing
        ' output.
        Assert.Equal(2, Messages.Count)
        Assert.All(Messages, Sub(m) Assert.Equal(existing & " already exists." & vbCrLf & "Overwrite?", m))
    End Sub

    <Fact>
    Public Sub DetailsListsShowTheLastRun()
        MakePicture(Path.Combine(Pics, "small.jpg"), 150, 100)
        Dim processedList As String() = Nothing, notProcessedList As String() = Nothing

        Using frm As Form1 = ShowForm1()
            ProcessFolder(frm)
            ' A second run over the same folder must not add to the details lists, which show only
            ' the last run.
            ProcessFolder(frm)
            ' The details windows are answered by the timer, so each step is queued before its
            ' link is clicked.
            WhenShown("formDetails2", Sub(f) processedList = ReadDetails(f))
            ClickLink(frm, "llProcessed")
            WhenShown("formDetails", Sub(f) notProcessedList = ReadDetails(f))
            ClickLink(frm, "lbNotProcessed")
        End Using

        Assert.True(AllAnswered)
        Assert.Equal({"a.jpg -- watermarked."}, processedList)
        Assert.Equal({"small.jpg is too small"}, notProcessedList)
    End Sub

    ''' <summary>Reads a details window's list and clicks Done.</summary>
    Private Shared Function ReadDetails(ByVal f As Form) As String()
        ' Assigning the function's name sets the result before Done closes the window.
        ReadDetails = Find(Of ListBox)(f, "ListBox1").Items.Cast(Of String)().ToArray()
        Find(Of Button)(f, "btnDone").PerformClick()
    End Function

    <Fact>
    Public Sub OneFileFromTheCommandLineIsProcessedAndTheWindowCloses()
        Dim picture As String = Path.Combine(Pics, "my photo.jpg")
        ' A portrait 1200x1600 picture shrinks by the same ratio to 675x900.
        MakePicture(picture, 1200, 1600)
        Answer("OK")

        ' An unquoted path with a space arrives as two arguments.
        RunProgram(Path.Combine(Pics, "my"), "photo.jpg")

        Assert.True(AllAnswered)
        Assert.Equal({"File Processed"}, Messages)
        ' After the message the program closes its window, so no form is left visible.
        Assert.DoesNotContain(Application.OpenForms.Cast(Of Form)(), Function(f) f.Visible)
        Assert.Equal(New Size(675, 900), SizeOf(Path.Combine(Processed, "my photo.jpg")))

        ' A bare name is found in the working folder, and a doubled separator before the name counts
        ' as one.
        MakePicture(Path.Combine(WorkDir, "b.jpg"), 1600, 1200)
        ' One answer for each of the two runs below, which show their "File Processed" messages in
        ' turn.
        Answer("OK")
        Answer("OK")
        ' A bare name resolves against the working folder, so the output lands in
        ' WorkDir/processed.
        RunProgram("b.jpg")
        RunProgram(Pics & Path.DirectorySeparatorChar & Path.DirectorySeparatorChar & "a.jpg")

        Assert.Equal({"File Processed", "File Processed", "File Processed"}, Messages)
        Assert.Equal(New Size(900, 675), SizeOf(Path.Combine(WorkDir, "processed", "b.jpg")))
        Assert.Equal(New Size(900, 675), SizeOf(Path.Combine(Processed, "a.jpg")))
    End Sub
End Class
