Imports System.Drawing.Imaging

Partial Public Class Form1

    Dim iJPGsToProcess As Integer
    Dim iJPGsProcessed As Integer
    Dim iJPGsNotProcessed As Integer
    ''' <summary>
    ''' Set from the combo box, and replaced by the picture's longest side when the picture is not
    ''' shrunk. It drives the font-size table.
    ''' </summary>
    Dim iMaxDimension As Short
    Dim sWatermarkText As String
    Dim iWatermarkIntensity As Short
    ''' <summary>
    ''' When this is non-empty at load, the form processes only this file and closes.
    ''' </summary>
    Public sFileToProcess As String

    ''' <summary>
    ''' One combo box entry. ToString supplies the text the combo box displays.
    ''' </summary>
    Public Class mySizeOption
        Public value As Short
        Public description As String

        Public Sub New(ByVal newValue As Short, ByVal newDescription As String)
            value = newValue
            description = newDescription
        End Sub

        Public Overrides Function ToString() As String
            Return Me.description
        End Function
    End Class

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region "loading form and setting form controls, etc"

    ''' <summary>
    ''' The single-file run comes last so that it uses the options restored from the settings file.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.rbOverwriteAll.Checked = True
        ' Pressing Esc triggers the Exit button.
        Me.CancelButton = btnExit

        sWatermarkText = "photo-studio.example"

        ' add the size options to the combobox
        cboSize.Items.Add(New mySizeOption(400, "400 pixels"))
        cboSize.Items.Add(New mySizeOption(500, "500 pixels"))
        cboSize.Items.Add(New mySizeOption(600, "600 pixels"))
        cboSize.Items.Add(New mySizeOption(700, "700 pixels"))
        cboSize.Items.Add(New mySizeOption(800, "800 pixels"))
        cboSize.Items.Add(New mySizeOption(900, "900 pixels"))
        cboSize.Items.Add(New mySizeOption(1000, "1000 pixels"))
        cboSize.Items.Add(New mySizeOption(1100, "1100 pixels"))
        cboSize.Items.Add(New mySizeOption(1200, "1200 pixels"))

        ' check for existence of config file, if so load it
        If IO.File.Exists("BZBezWatermarkConfig.xml") Then

            ' The size items must already be in the combo box at this point, because the saved
            ' SIZE value is an index into them.
            Try
                ' read the saved options and
                ' set them on the form
                Dim mConfExists As New cls_configuration
                Dim mDataSet As New DataSet

                mDataSet.ReadXml("BZBezWatermarkConfig.xml", XmlReadMode.InferSchema)
                mConfExists.Resize = mDataSet.Tables(0).Rows(0).Item("RESIZE")
                mConfExists.Size = mDataSet.Tables(0).Rows(0).Item("SIZE")
                mConfExists.Color = mDataSet.Tables(0).Rows(0).Item("COLOR")
                mConfExists.Intensity = mDataSet.Tables(0).Rows(0).Item("INTENSITY")
                mConfExists.Overwrite = mDataSet.Tables(0).Rows(0).Item("OVERWRITE")

                ' resize checkbox
                If mConfExists.Resize = True Then
                    chkResize.Checked = True
                    ' The saved size is only applied when resizing was saved as on.
                    cboSize.SelectedIndex = mConfExists.Size
                End If

                ' color options
                Select Case mConfExists.Color
                    Case 0
                        rbBlack.Checked = True
                    Case 1
                        rbWhite.Checked = True
                    Case 2
                        rbRed.Checked = True
                    Case 3
                        rbBlue.Checked = True
                End Select

                Select Case mConfExists.Intensity
                    Case 0
                        rbLight.Checked = True
                    Case 1
                        rbMedium.Checked = True
                    Case 2
                        rbDark.Checked = True
                End Select

                Select Case mConfExists.Overwrite
                    Case 0
                        rbPrompt.Checked = True
                    Case 1
                        rbOverwriteAll.Checked = True
                    Case 2
                        rbOverwriteNone.Checked = True
                End Select

                mConfExists = Nothing

                mDataSet.Dispose()
                mDataSet = Nothing

            Catch ex As Exception
                ' file exists but cannot
                ' be read or formatted
                ' properly.  Set defaults
                If ex.Message = "Root element is missing." Then
                    ' set the defaults
                    Me.chkResize.Checked = True
                    ' Index 5 is the 900-pixel option, given the order the items are added above.
                    Me.cboSize.SelectedIndex = 5
                    Me.rbWhite.Select()
                Else
                    ' Any read error other than an empty file is raised out of Form1_Load as error
                    ' 1001.
                    Err.Raise(1001)
                End If
            End Try

        Else
            Me.chkResize.Checked = True
            ' Index 5 is the 900-pixel option, given the order the items are added above.
            Me.cboSize.SelectedIndex = 5
            Me.rbWhite.Select()
        End If

        ' set the file to be processed (optional) if a value is
        ' passed as an argument in the command line
        If Len(sFileToProcess) > 0 Then
            ' Run a "single file" process
            AutoProcessOneFile(sFileToProcess)
        End If

    End Sub
#End Region

#Region "routines to help process images"

    ''' <summary>
    ''' Returns "x||y". Each coordinate is 25 pixels off the centre when that side exceeds
    ''' iMaxDimension, and 0 otherwise. For example, a width of 1000 with a limit of 800 gives X =
    ''' 475.
    ''' </summary>
    Private Function GetWatermarkPosition(ByVal sThisPicture As String) As String

        Dim myThisImage As Bitmap
        myThisImage = New Bitmap(sThisPicture)

        ' set coordinates for the watermark
        ' these coordinates are actualy for the center of the
        ' watermark string, which is not centered
        ' on the x, y coordinates
        Dim iWidth, iLength As Integer
        Dim iXCoord, iYCoord As Integer

        iWidth = myThisImage.Width
        iLength = myThisImage.Height

        If iWidth > iMaxDimension Then
            iXCoord = iWidth / 2 - 25
        Else
            iXCoord = 0
        End If

        If iLength > iMaxDimension Then
            iYCoord = iLength / 2 + 25
        Else
            iYCoord = 0
        End If

        myThisImage.Dispose()
        myThisImage = Nothing

        Return iXCoord & "||" & iYCoord

    End Function

    ' process the images as they are selected on the form
    Private Sub btnProcessJPGs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProcessJPGs.Click

        ' if any files were NOT processed from a previous run
        ' then clear the collection which holds any messages
        ' about these files
        setProgressBarMax()
        ' Both details lists are cleared so the details forms show only this run's files.
        formDetails.alFilesNotProcessed.Clear()
        formDetails2.alFilesProcessed.Clear()

        ' set watermark intensity, based on option selected
        Select Case True
            ' The first checked button wins. If none is checked, the value from the previous run
            ' is kept.
            Case Me.rbLight.Checked
                iWatermarkIntensity = 25
            Case Me.rbMedium.Checked
                iWatermarkIntensity = 60
            Case Me.rbDark.Checked
                iWatermarkIntensity = 95
        End Select

        ' see if any resizing is specified
        If chkResize.Checked = True Then
            ' get the selected resize value and run the 
            ' routine to process pictures and perform
            ' any resizing necessary.
            ' set the selected value and resize images
            If cboSize.SelectedIndex > -1 Then
                processWrapper(True)
            Else
                MsgBox("You must select a Maximum Dimension if you wish to resize your images", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        Else
            ' do not resize
            ' just watermark
            processWrapper(False)
        End If

    End Sub

    ''' <summary>
    ''' Always resizes to the selected maximum, writes into a "processed" folder next to the file,
    ''' and then closes the form.
    ''' </summary>
    Private Function AutoProcessOneFile(ByVal sThisPathAndFile As String) As Boolean

        ' set watermark intensity, based on option selected
        Select Case True
            Case Me.rbLight.Checked
                iWatermarkIntensity = 25
            Case Me.rbMedium.Checked
                iWatermarkIntensity = 60
            Case Me.rbDark.Checked
                iWatermarkIntensity = 95
        End Select

        Dim sPath As String
        Dim sParts() As String
        Dim sOutPath As String

        ' strip out the file name
        sParts = Split(sThisPathAndFile, IO.Path.DirectorySeparatorChar, , vbTextCompare)
        Dim iLoop As Short

        While iLoop <= UBound(sParts) - 1
            sPath = sPath & sParts(iLoop) & IO.Path.DirectorySeparatorChar
            iLoop = iLoop + 1
        End While

        ' sPath is the original path minus the extrapolated filename


        ' take out a doubled separator at the end of sPath if necessary
        If Strings.Right(sPath, 2) = IO.Path.DirectorySeparatorChar & IO.Path.DirectorySeparatorChar Then
            sPath = Mid(sPath, 1, Len(sPath) - 1)
        End If

        ' set output path
        sOutPath = sPath & "processed" & IO.Path.DirectorySeparatorChar

        If IO.Directory.Exists(sOutPath) = False Then
            Try
                IO.Directory.CreateDirectory(sOutPath)

            Catch ex As Exception

                MsgBox("You do not appear to have permissions to create the 'processed' directory.  Please try copying your pictures to a different location.", MsgBoxStyle.Critical)
                Exit Function

            End Try

        End If

        ProcessImage(sThisPathAndFile, sOutPath, True)

        If iJPGsNotProcessed > 0 Then
            MsgBox("File Not Processed", MsgBoxStyle.Critical)
        Else
            MsgBox("File Processed")
        End If
        ' Closing here ends the program's run in single-file mode.
        Me.Close()

    End Function

    Private Sub processWrapper(Optional ByVal bResize As Boolean = False)

        Dim sProcessDir As String = lblDirToProcess.Text

        ' This is true for any non-empty text.
        If sProcessDir > "" Then
            ' get the output directory
            ' if directory does not exist, then try to create it
            ' if permission is denied, the warn and exit the process

            Dim sNewFolder As String
            ' The output folder is always a "processed" subfolder of the chosen folder, so source
            ' pictures are never written to.
            sNewFolder = sProcessDir & IO.Path.DirectorySeparatorChar & "processed" & IO.Path.DirectorySeparatorChar
            If IO.Directory.Exists(sNewFolder) = False Then
                Try
                    IO.Directory.CreateDirectory(sNewFolder)

                Catch ex As Exception
                    MsgBox("You do not appear to have permissions to create the 'processed' directory.  Please try copying your pictures to a different location.", MsgBoxStyle.Critical)
                    Exit Sub
                End Try

            End If

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            Me.lblMessage.ForeColor = Color.Black
            Me.lblMessage.Text = "Processing..."
            ProgressBar1.Value = 0

            ' reset count values for processed pictures
            iJPGsProcessed = 0
            iJPGsNotProcessed = 0

            If sProcessDir > "" Then

                ' iJPGsToProcess was just recounted by setProgressBarMax at the start of the click
                ' handler.
                ProgressBar1.Maximum = iJPGsToProcess

                Dim sFile As String
                For Each sFile In IO.Directory.GetFiles(sProcessDir)
                    ' Only names ending in lowercase "jpg" or uppercase "JPG" match, so "Jpg" and
                    ' ".jpeg" files are skipped. This filter must stay the same as the one in
                    ' setProgressBarMax, or the progress bar maximum will not match the loop.
                    If sFile.EndsWith("jpg") Or sFile.EndsWith("JPG") Then

                        Try
                            ProcessImage(sFile, sNewFolder, bResize)
                            ' ProcessImage catches its own failures, so in practice this step also
                            ' advances for skipped and failed files.
                            ProgressBar1.Value += 1
                        Catch ex As Exception
                            ' if an image could not be processed
                        End Try

                        ' The loop runs on the UI thread, so this repaint is the only way the
                        ' label and progress bar update during a run.
                        Me.Refresh()
                    End If
                Next
                ' set the message label
                Me.lblMessage.ForeColor = Color.DarkGreen
                Me.lblMessage.Text = "Processing Complete!"
            End If

            ' set the processed/not processed labels to reflect number of files processed or not
            Me.llProcessed.Text = iJPGsProcessed & " File(s) Processed"
            Me.lbNotProcessed.Text = iJPGsNotProcessed & " File(s) Not Processed"

            System.Windows.Forms.Cursor.Current = Cursors.Default
        Else
            ' no path is selected, warn
            MsgBox("You need to select a valid folder before processing images")
            Me.lblMessage.ForeColor = Color.DarkRed
            Me.lblMessage.Text = "No files found to process"
        End If

    End Sub

    ' processes the image file and watermarks it with
    ' the watermark text and the selected options
    Private Sub ProcessImage(ByVal strImage As String, ByVal snewfolder As String, ByVal bResizeImage As Boolean)

        Dim sImageParts() As String
        Dim sNewImageName As String

        sImageParts = Split(strImage, IO.Path.DirectorySeparatorChar, , vbTextCompare)
        sNewImageName = sImageParts(UBound(sImageParts))

        Dim oImageCodecInfo As ImageCodecInfo()
        Dim oImageCodec As ImageCodecInfo
        Dim myEncoder As Encoder
        Dim eparams As EncoderParameters
        Dim myImageCodecInfo As ImageCodecInfo
        Dim myOriginalImage As Image = Nothing

        Try

            ' create the original image from the passed image
            myOriginalImage = Image.FromFile(strImage)

            ' set font colors, based on options selected
            Dim WMColor1 As Color
            Dim WMColor2 As Color
            Dim WMColor3 As Color

            ' create new image (which will be the resized image, if applicable) and create graphics components

            Dim myNewImage As Bitmap
            Dim myGraphics As Graphics

            ' get the max dimension from the selected value on the form
            If cboSize.SelectedIndex > -1 Then
                ' The combo box value is read even when resizing is off. GetNewPictureSize then
                ' overrides it.
                iMaxDimension = CType(cboSize.SelectedItem, mySizeOption).Value
            End If

            Dim sActualImageDimensions As String
            ' This call must come before the font table below. When the picture is not shrunk, it
            ' replaces iMaxDimension with the picture's longest side, so the font size follows the
            ' output size. For example, an unresized 3000x2000 photo gives 3000 and a 54 pt font,
            ' while a photo shrunk to 800 stays at 800 and gets a 14 pt font.
            sActualImageDimensions = GetNewPictureSize(strImage, bResizeImage)
            Dim iWFontSize As Integer
            Dim iWStartX As Integer
            Dim iWStartY As Integer
            Dim iWOffsetX As Short
            Dim iWOffsetY As Short

            ' set the font size, start offset and shadow offsets
            ' according to the largest dimension of the picture
            Select Case True

                ' A picture whose output longest side is under 200 is listed and counted as not
                ' processed, and no file is written.
                Case iMaxDimension < 200

                    formDetails.alFilesNotProcessed.Add(sNewImageName & " is too small")
                    iJPGsNotProcessed += 1
                    myOriginalImage.Dispose()
                    Exit Sub

                ' Each band's iWStartY value is later used as a horizontal shift, not a vertical
                ' one. Further down, X becomes half the output width minus this value, and Y is
                ' replaced by half the height. For example, an 800x600 output in the 700–800 band
                ' gives X = 400 - 95 = 305 and Y = 300.
                Case iMaxDimension >= 200 And iMaxDimension <= 300
                    iWFontSize = 8
                    iWStartY = 55
                    iWOffsetX = 1
                    iWOffsetY = 1

                Case iMaxDimension > 300 And iMaxDimension <= 400
                    iWFontSize = 10
                    iWStartY = 65
                    iWOffsetX = 1
                    iWOffsetY = 1

                Case iMaxDimension > 400 And iMaxDimension <= 500
                    iWFontSize = 12
                    iWStartY = 75
                    iWOffsetX = 1
                    iWOffsetY = 1

                Case iMaxDimension > 500 And iMaxDimension <= 600
                    iWFontSize = 12
                    iWStartY = 85
                    iWOffsetX = 1
                    iWOffsetY = 1

                Case iMaxDimension > 600 And iMaxDimension <= 700
                    iWFontSize = 14
                    iWStartY = 95
                    iWOffsetX = 1
                    iWOffsetY = 1

                Case iMaxDimension > 700 And iMaxDimension <= 800
                    iWFontSize = 14
                    iWStartY = 95
                    iWOffsetX = 1
                    iWOffsetY = 1

                Case iMaxDimension > 800 And iMaxDimension <= 900
                    iWFontSize = 16
                    iWStartY = 105
                    iWOffsetX = 1
                    iWOffsetY = 1

                Case iMaxDimension > 900 And iMaxDimension <= 1000
                    iWFontSize = 18
                    iWStartY = 115
                    iWOffsetX = 1
                    iWOffsetY = 1

                Case iMaxDimension > 1000 And iMaxDimension <= 1100
                    iWFontSize = 20
                    iWStartY = 125
                    iWOffsetX = 1
                    iWOffsetY = 1

                Case iMaxDimension > 1100 And iMaxDimension <= 1200
                    iWFontSize = 22
                    iWStartY = 135
                    iWOffsetX = 2
                    iWOffsetY = 2

                Case iMaxDimension > 1200 And iMaxDimension <= 1300
                    iWFontSize = 24
                    iWStartY = 145
                    iWOffsetX = 2
                    iWOffsetY = 2

                    ' ** this one is just a bit out of scale in terms visible results
                Case iMaxDimension > 1300 And iMaxDimension <= 1500
                    iWFontSize = 28
                    iWStartY = 165
                    iWOffsetX = 2
                    iWOffsetY = 2

                Case iMaxDimension > 1500 And iMaxDimension <= 1700
                    iWFontSize = 32
                    iWStartY = 185
                    iWOffsetX = 2
                    iWOffsetY = 2

                Case iMaxDimension > 1700 And iMaxDimension <= 1900
                    iWFontSize = 36
                    iWStartY = 205
                    iWOffsetX = 2
                    iWOffsetY = 2

                Case iMaxDimension > 1900 And iMaxDimension <= 2100
                    iWFontSize = 36
                    iWStartY = 225
                    iWOffsetX = 2
                    iWOffsetY = 2

                Case iMaxDimension > 2100 And iMaxDimension <= 2300
                    iWFontSize = 42
                    iWStartY = 245
                    iWOffsetX = 2
                    iWOffsetY = 2

                Case iMaxDimension > 2300 And iMaxDimension <= 2500
                    iWFontSize = 46
                    iWStartY = 265
                    iWOffsetX = 2
                    iWOffsetY = 2

                Case iMaxDimension > 2500 And iMaxDimension <= 2700
                    iWFontSize = 50
                    iWStartY = 285
                    iWOffsetX = 2
                    iWOffsetY = 2

                Case iMaxDimension > 2700
                    iWFontSize = 54
                    iWStartY = 305
                    iWOffsetX = 2
                    iWOffsetY = 2
            End Select

            ' GetNewPictureSize always returns the "width||height" form.
            If InStr(sActualImageDimensions, "||", vbTextCompare) <> 0 Then
                Dim sDimensions() As String
                Try
                    ' create new image which has the reduced dimensions
                    ' if required.  If the image is smaller than the parameter value set for the
                    ' max dimension, then the image will remain the same size as the original.
                    sDimensions = Split(sActualImageDimensions, "||", , vbTextCompare)
                    myNewImage = New Bitmap(myOriginalImage, CType(sDimensions(0), Integer), CType(sDimensions(1), Integer))
                    ' watermarking starts near the center of the picture
                    iWStartX = (sDimensions(0) / 2) - iWStartY
                    iWStartY = sDimensions(1) / 2

                Catch ex As Exception
                    ' If the size cannot be applied, the original size is kept and the text goes
                    ' at 10,10.
                    myNewImage = New Bitmap(myOriginalImage)
                    iWStartX = 10
                    iWStartY = 10
                End Try
            Else
                myNewImage = New Bitmap(myOriginalImage)
            End If

            ' create graphic items
            myGraphics = Graphics.FromImage(myNewImage)

            ' create the font and write the text
            Dim myFont As Font
            Try
                myFont = New System.Drawing.Font("Verdana", iWFontSize, FontStyle.Bold)
            Catch ex As Exception
                System.Diagnostics.Debugger.Break()
            End Try

            ' create the font colors and create the watermark image

            Select Case True
                Case Me.rbBlack.Checked
                    ' The three layers use alpha values of intensity, intensity - 15 and intensity
                    ' - 20. Light (25) therefore gives 25, 10 and 5. Color.FromArgb throws on an
                    ' alpha below 0, so any new intensity level must be at least 20.
                    WMColor1 = Color.FromArgb(iWatermarkIntensity, 0, 0, 100)
                    WMColor2 = Color.FromArgb(iWatermarkIntensity - 15, 0, 100, 0)
                    WMColor3 = Color.FromArgb(iWatermarkIntensity - 20, 100, 0, 0)
                Case Me.rbWhite.Checked
                    WMColor1 = Color.FromArgb(iWatermarkIntensity, 255, 255, 255)
                    WMColor2 = Color.FromArgb(iWatermarkIntensity - 15, 100, 100, 100)
                    WMColor3 = Color.FromArgb(iWatermarkIntensity - 20, 100, 100, 100)
                Case Me.rbBlue.Checked
                    WMColor1 = Color.FromArgb(iWatermarkIntensity - 15, 255, 255, 255)
                    WMColor2 = Color.FromArgb(iWatermarkIntensity - 20, 100, 0, 0)
                    WMColor3 = Color.FromArgb(iWatermarkIntensity, 0, 0, 255)
                Case Me.rbRed.Checked
                    WMColor1 = Color.FromArgb(iWatermarkIntensity - 15, 255, 255, 255)
                    WMColor2 = Color.FromArgb(iWatermarkIntensity - 20, 100, 0, 0)
                    WMColor3 = Color.FromArgb(iWatermarkIntensity, 255, 0, 0)
                Case Else
                    WMColor1 = Color.FromArgb(iWatermarkIntensity, 255, 255, 255)
                    WMColor2 = Color.FromArgb(iWatermarkIntensity - 15, 100, 0, 0)
                    WMColor3 = Color.FromArgb(iWatermarkIntensity - 20, 0, 0, 0)
            End Select

            ' create the "main" watermark image using param one
            Using myBrush As New SolidBrush(WMColor1)
                myGraphics.DrawString(sWatermarkText, myFont, myBrush, iWStartX, iWStartY)
            End Using

            ' create the 1st offset image using param two
            Using myBrush As New SolidBrush(WMColor2)
                myGraphics.DrawString(sWatermarkText, myFont, myBrush, iWStartX + iWOffsetX, iWStartY + iWOffsetY)
            End Using

            ' create the 2nd offset image using param three
            Using myBrush As New SolidBrush(WMColor3)
                myGraphics.DrawString(sWatermarkText, myFont, myBrush, iWStartX + iWOffsetX + iWOffsetX, iWStartY + iWOffsetY + iWOffsetY)
            End Using

            ' This only sets the DPI stored in the saved JPEG. The text is already drawn at this
            ' point.
            myNewImage.SetResolution(96, 96)

            ' Create an ImageCodecInfo object that contains the JPEG codec.
            oImageCodecInfo = ImageCodecInfo.GetImageEncoders()

            myImageCodecInfo = Nothing
            ' If no JPEG encoder is found, myImageCodecInfo stays Nothing, and Save fails inside
            ' the save branch's own Catch.
            For Each oImageCodec In oImageCodecInfo
                If oImageCodec.MimeType = "image/jpeg" Then
                    myImageCodecInfo = oImageCodec
                    Exit For
                End If
            Next

            ' Create an Encoder object based on the GUID
            ' for the Quality parameter category.
            myEncoder = System.Drawing.Imaging.Encoder.Quality

            ' Create an EncoderParameters object.
            ' An EncoderParameters object has an array of EncoderParameter
            ' objects. In this case, there is only one
            ' EncoderParameter object in the array.
            eparams = New EncoderParameters(1)

            ' Save image with 80% quality
            eparams.Param(0) = New EncoderParameter(myEncoder, 80L)

            ' Save replaces any file already in the processed folder, without checking first.
            If Me.rbOverwriteAll.Checked = True Then
                ' always overwrite full size images and
                ' always overwrite existing photos
                Try
                    myNewImage.Save(snewfolder & sNewImageName, myImageCodecInfo, eparams)
                    formDetails2.alFilesProcessed.Add(sNewImageName & " -- watermarked.")
                    iJPGsProcessed += 1
                Catch ex As Exception
                    iJPGsNotProcessed += 1
                    formDetails.alFilesNotProcessed.Add(sNewImageName & " -- unable to overwrite existing image!")
                End Try
            Else
                ' overwrites are NOT always on
                ' check to see if a processed file already exists and
                ' overwrite prompt flag is set.  if so, prompt to overwrite
                If System.IO.File.Exists(snewfolder & sNewImageName) Then
                    ' The prompt is shown once per existing file, so a batch run stops at each
                    ' duplicate.
                    If Me.rbPrompt.Checked = True Then
                        Dim iResult As MsgBoxResult
                        iResult = MsgBox(snewfolder & sNewImageName & " already exists." & vbCrLf & "Overwrite?", MsgBoxStyle.YesNo)
                        If iResult = MsgBoxResult.Yes Then
                            Try
                                myNewImage.Save(snewfolder & sNewImageName, myImageCodecInfo, eparams)
                                formDetails2.alFilesProcessed.Add(sNewImageName & " -- watermarked.")
                                iJPGsProcessed += 1
                            Catch ex As Exception
                                formDetails.alFilesNotProcessed.Add(sNewImageName & " -- could not overwrite the existing file.")
                                iJPGsNotProcessed += 1
                                MsgBox("Unable to overwrite the existing file: " & sNewImageName, MsgBoxStyle.Critical)
                            End Try
                        Else
                            ' do nothing, just move along
                            formDetails.alFilesNotProcessed.Add(sNewImageName & " overwrite option was cancelled.")
                            iJPGsNotProcessed += 1
                        End If
                    Else
                        ' If "Overwrite None" is selected, then bypass the file being saved
                        formDetails.alFilesNotProcessed.Add(sNewImageName & " -- Already Exists - not overwriting")
                        iJPGsNotProcessed += 1
                    End If
                Else
                    ' file does NOT exist already in the processed directory
                    ' hence, just plain create it, period!
                    Try
                        myNewImage.Save(snewfolder & sNewImageName, myImageCodecInfo, eparams)
                        formDetails2.alFilesProcessed.Add(sNewImageName & " -- watermarked.")
                        iJPGsProcessed += 1
                    Catch ex As Exception
                        formDetails.alFilesNotProcessed.Add(sNewImageName & " -- could not create this file.  Unknown error")
                        iJPGsNotProcessed += 1
                        MsgBox("Unable to create the file: " & sNewImageName, MsgBoxStyle.Critical)
                    End Try

                End If
            End If

            eparams.Dispose()
            myFont.Dispose()
            myNewImage.Dispose()
            ' Disposing the source image releases the lock Image.FromFile holds on the original
            ' file.
            myOriginalImage.Dispose()
            myGraphics.Dispose()

            eparams = Nothing
            myImageCodecInfo = Nothing
            myFont = Nothing
            myNewImage = Nothing
            myOriginalImage = Nothing
            myGraphics = Nothing
            oImageCodecInfo = Nothing
            oImageCodec = Nothing

            Erase sImageParts

        Catch ex As Exception
            ' A failure here is counted but gets no entry in the details list.
            iJPGsNotProcessed += 1
            If myOriginalImage IsNot Nothing Then myOriginalImage.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Returns the output size as "width||height" and only ever shrinks. As a side effect, it sets
    ''' iMaxDimension to the longest side whenever the picture is not shrunk.
    ''' </summary>
    Private Function GetNewPictureSize(ByVal sThisImage As String, ByVal bResizeIt As Boolean) As String
        ' The file is opened a second time here, separately from ProcessImage, and released before
        ' returning.
        Dim tmpImage As New Bitmap(sThisImage)

        Dim iWidth, iLength As Integer
        Dim iNewWidth, iNewLength As Integer

        iWidth = tmpImage.Width
        iLength = tmpImage.Height

        ' if resizing images is specified, then get the 
        ' proper dimensions to resize to.  This function
        ' only works the resampling and determination of 
        ' proper dimensions and aspect ratio
        If bResizeIt = True Then
            ' Pictures already within the limit on both sides keep their size.
            If iWidth > iMaxDimension Or iLength > iMaxDimension Then
                If iWidth = iLength Then
                    iNewWidth = iMaxDimension
                    iNewLength = iMaxDimension
                ElseIf iWidth > iLength Then
                    iNewWidth = iMaxDimension
                    ' This keeps the aspect ratio, and the Double result is rounded on assignment.
                    ' For example, 3000x2000 with a maximum of 800 gives 800 x 533.33, stored as
                    ' 533.
                    iNewLength = iMaxDimension * (iLength / iWidth)
                ElseIf iLength > iWidth Then
                    iNewLength = iMaxDimension
                    ' For a portrait picture, 2000x3000 with a maximum of 800 gives a width of
                    ' 533.33 (stored as 533) and a height of 800.
                    iNewWidth = iMaxDimension * (iWidth / iLength)
                End If
            Else
                iNewWidth = iWidth
                iNewLength = iLength
                ' set the global value so that the watermark image starting point is
                ' nearer the center of the image if the image was not resized
                If iNewWidth > iNewLength Then
                    iMaxDimension = iNewWidth
                Else
                    iMaxDimension = iNewLength
                End If
            End If
        Else
            iNewWidth = iWidth
            iNewLength = iLength
            ' set the global value so that the watermark image starting point is
            ' nearer the center of the image if the image was not resized
            If iNewWidth > iNewLength Then
                iMaxDimension = iNewWidth
            Else
                iMaxDimension = iNewLength
            End If
        End If

        tmpImage.Dispose()
        tmpImage = Nothing

        Return iNewWidth & "||" & iNewLength

    End Function

#End Region

#Region "user interface"

    Private Sub btnSelectDirectory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectDirectory.Click

        ' set label values if a directory picker is selected
        Me.lblJPGsFound.Text = "Found 0 JPGs to Process"
        Me.ProgressBar1.Value = 0
        Me.llProcessed.Text = "0 File(s) Processed"
        Me.lbNotProcessed.Text = "0 File(s) Not Processed"
        Me.lblMessage.Text = ""

        Dim myDialog As New clsDialog

        myDialog.strRootFolder = "AllUsersDocuments"

        Me.lblDirToProcess.Text = myDialog.fstrSelectFolder()

        If Me.lblDirToProcess.Text > "" Then

            ' A folder that already ends in a separator, such as a drive root, would otherwise get
            ' a doubled one.
            If Mid(Me.lblDirToProcess.Text, Len(Me.lblDirToProcess.Text), 1) = IO.Path.DirectorySeparatorChar Then
                Me.lblOutputDir.Text = Me.lblDirToProcess.Text & "processed"
            Else
                Me.lblOutputDir.Text = Me.lblDirToProcess.Text & IO.Path.DirectorySeparatorChar & "processed"
            End If

            ' enable the process button now
            btnProcessJPGs.Enabled = True
            ' fill picture count
            setProgressBarMax()

        Else
            Me.lblOutputDir.Text = ""
        End If

    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub chkResize_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkResize.CheckedChanged
        If chkResize.Checked = True Then
            ' enable the size option combo
            Me.cboSize.Enabled = True
        Else
            Me.cboSize.Enabled = False
        End If
    End Sub

    Private Sub lbNotProcessed_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lbNotProcessed.LinkClicked
        Dim frmDetails As New formDetails

        frmDetails.MaximizeBox = False
        frmDetails.Opacity = 0.6
        frmDetails.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        frmDetails.WindowState = System.Windows.Forms.FormWindowState.Normal

        frmDetails.ShowDialog()


    End Sub

    ''' <summary>
    ''' Counts the matching JPEGs in the chosen folder and disables processing when there are none.
    ''' </summary>
    Private Sub setProgressBarMax()

        ' reset the count of pictures to process
        iJPGsToProcess = 0

        Dim sFile As String
        For Each sFile In IO.Directory.GetFiles(Me.lblDirToProcess.Text)

            ' filter on jpgs in the directory.  all generic images cannot be watermarked
            ' no gifs, pngs or other formats can be watermarked (since these are lossless
            ' image formats)
            If sFile.EndsWith("jpg") Or sFile.EndsWith("JPG") Then
                ' add to file count
                iJPGsToProcess += 1
            End If
        Next

        If iJPGsToProcess > 0 Then
            lblJPGsFound.Text = "Found " & iJPGsToProcess & " JPGs to process."
        Else
            ' With no JPEGs, the button stays disabled until another folder is picked.
            Me.btnProcessJPGs.Enabled = False
        End If

    End Sub

    Private Sub rbPrompt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbPrompt.CheckedChanged
        Me.lblOverwriteText.Text = "If an image already exists in the 'processed' directory, prompt for overwrite confirmation."
    End Sub

    Private Sub rbOverwriteNone_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbOverwriteNone.CheckedChanged
        Me.lblOverwriteText.Text = "Do Not Overwrite Any already existing images in the 'processed' directory."
    End Sub

    Private Sub rbOverwriteAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbOverwriteAll.CheckedChanged
        Me.lblOverwriteText.Text = "* Will NOT overwrite Original pictures, only previously watermarked images in the 'processed' directory"
    End Sub

    Private Sub llProcessed_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llProcessed.LinkClicked
        Dim frmDetails2 As New formDetails2

        frmDetails2.MaximizeBox = False
        frmDetails2.Opacity = 0.6
        frmDetails2.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        frmDetails2.WindowState = System.Windows.Forms.FormWindowState.Normal

        frmDetails2.ShowDialog()

    End Sub

    Private Sub btnSaveOpts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveOpts.Click

        Dim myWriterFile As System.IO.StreamWriter

        Me.lblSaveOpts.Text = ""

        ' If the write below fails, this empty file is what reaches the "root element is missing"
        ' branch in Form1_Load, which falls back to the defaults.
        If IO.File.Exists("BZBezWatermarkConfig.xml") = False Then
            myWriterFile = IO.File.CreateText("BZBezWatermarkConfig.xml")
            myWriterFile.Close()
        End If

        ' set the dataset and write to it
        ' since the file either exists already or was
        ' just created, then we can just write to it
        Try
            Dim ds As New DataSet
            ' This adds the single "settings" table with one empty row. Row 0 below exists only
            ' because of that row.
            ds = initializeDataset(ds)
            ' set namespace and dataset name
            ds.Namespace = "LanvoTixConfigurationSettings"
            ds.DataSetName = "config"

            ' get the row of the dataset to fill it in
            ds.Tables(0).Rows(0).Item("RESIZE") = Me.chkResize.Checked
            ' This saves the combo box index, not the pixel value, and it is -1 when nothing is
            ' selected. Changing the order of the size items in Form1_Load changes what existing
            ' settings files mean.
            ds.Tables(0).Rows(0).Item("SIZE") = Me.cboSize.SelectedIndex
            ' The COLOR, INTENSITY and OVERWRITE codes must match the Select Case blocks in
            ' Form1_Load.
            ds.Tables(0).Rows(0).Item("COLOR") = GetSelectedColor()
            ds.Tables(0).Rows(0).Item("INTENSITY") = GetSelectedIntensity()
            ds.Tables(0).Rows(0).Item("OVERWRITE") = GetSelectedOverwriteOption()


            ' No schema is written, so the reload in Form1_Load infers one and reads each column
            ' back as text.
            ds.WriteXml("BZBezWatermarkConfig.xml", XmlWriteMode.IgnoreSchema)
            Me.lblSaveOpts.ForeColor = Color.Green
            Me.lblSaveOpts.Text = "Options Saved."

        Catch ex As Exception
            Me.lblSaveOpts.ForeColor = Color.Red
            Me.lblSaveOpts.Text = "Error saving options."
        End Try

    End Sub

    ''' <summary>
    ''' Falls back to 0 (prompt) when no button is checked. These codes are read back in Form1_Load.
    ''' </summary>
    Private Function GetSelectedOverwriteOption() As Short
        ' returns the index of the selected overwrite option
        ' 0 - prompt/selective
        ' 1 - overwrite all
        ' 2 - overwrite none
        If Me.rbPrompt.Checked = True Then
            Return 0
        ElseIf Me.rbOverwriteAll.Checked = True Then
            Return 1
        ElseIf Me.rbOverwriteNone.Checked = True Then
            Return 2
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Falls back to 0 (light) when no button is checked.
    ''' </summary>
    Private Function GetSelectedIntensity() As Short
        ' returns the index of the selected intensity
        ' 0 - light
        ' 1 - medium
        ' 2 - dark
        If Me.rbLight.Checked = True Then
            Return 0
        ElseIf Me.rbMedium.Checked = True Then
            Return 1
        ElseIf Me.rbDark.Checked = True Then
            Return 2
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Falls back to 0 (black) when no button is checked.
    ''' </summary>
    Private Function GetSelectedColor() As Short
        ' returns the index of the selectedcolor
        ' 0 - black
        ' 1 - white
        ' 2 - red
        ' 3 - blue
        If Me.rbBlack.Checked = True Then
            Return 0
        ElseIf Me.rbWhite.Checked = True Then
            Return 1
        ElseIf Me.rbRed.Checked = True Then
            Return 2
        ElseIf Me.rbBlue.Checked = True Then
            Return 3
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Adds a table named "settings", so calling this twice on the same DataSet fails on the
    ''' duplicate name.
    ''' </summary>
    Private Function initializeDataset(ByRef oThisDS As DataSet) As DataSet

        ' setup table
        Dim oDt As System.Data.DataTable = oThisDS.Tables.Add("settings")

        oDt.Columns.Add("RESIZE", System.Type.GetType("System.Boolean"))
        oDt.Columns.Add("SIZE", System.Type.GetType("System.Int16"))
        oDt.Columns.Add("COLOR", System.Type.GetType("System.Int16"))
        oDt.Columns.Add("INTENSITY", System.Type.GetType("System.Int16"))
        oDt.Columns.Add("OVERWRITE", System.Type.GetType("System.Int16"))

        ' add data row
        Dim dataRow As DataRow

        dataRow = oThisDS.Tables(0).NewRow()

        oThisDS.Tables(0).Rows.Add(dataRow)

        Return oThisDS

    End Function

#End Region

End Class
