Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblDirToProcess As System.Windows.Forms.Label
    Friend WithEvents lblJPGsFound As System.Windows.Forms.Label
    Friend WithEvents btnProcessJPGs As System.Windows.Forms.Button
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents lblOutputDir As System.Windows.Forms.Label
    Friend WithEvents btnSelectDirectory As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkResize As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboSize As System.Windows.Forms.ComboBox
    Friend WithEvents rbBlack As System.Windows.Forms.RadioButton
    Friend WithEvents rbWhite As System.Windows.Forms.RadioButton
    Friend WithEvents rbRed As System.Windows.Forms.RadioButton
    Friend WithEvents rbBlue As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Options As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents rbLight As System.Windows.Forms.RadioButton
    Friend WithEvents rbMedium As System.Windows.Forms.RadioButton
    Friend WithEvents rbDark As System.Windows.Forms.RadioButton
    Friend WithEvents lbNotProcessed As System.Windows.Forms.LinkLabel
    Friend WithEvents rbPrompt As System.Windows.Forms.RadioButton
    Friend WithEvents rbOverwriteAll As System.Windows.Forms.RadioButton
    Friend WithEvents rbOverwriteNone As System.Windows.Forms.RadioButton
    Friend WithEvents lblOverwriteText As System.Windows.Forms.Label
    Friend WithEvents llProcessed As System.Windows.Forms.LinkLabel
    Friend WithEvents btnSaveOpts As System.Windows.Forms.Button
    Friend WithEvents lblSaveOpts As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form1))
        Me.lblDirToProcess = New System.Windows.Forms.Label
        Me.btnProcessJPGs = New System.Windows.Forms.Button
        Me.btnSelectDirectory = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblJPGsFound = New System.Windows.Forms.Label
        Me.lblMessage = New System.Windows.Forms.Label
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.lblOutputDir = New System.Windows.Forms.Label
        Me.btnExit = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.chkResize = New System.Windows.Forms.CheckBox
        Me.cboSize = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.rbBlack = New System.Windows.Forms.RadioButton
        Me.rbWhite = New System.Windows.Forms.RadioButton
        Me.rbRed = New System.Windows.Forms.RadioButton
        Me.rbBlue = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblOverwriteText = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.llProcessed = New System.Windows.Forms.LinkLabel
        Me.lbNotProcessed = New System.Windows.Forms.LinkLabel
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Label8 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.rbMedium = New System.Windows.Forms.RadioButton
        Me.rbDark = New System.Windows.Forms.RadioButton
        Me.rbLight = New System.Windows.Forms.RadioButton
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.rbOverwriteNone = New System.Windows.Forms.RadioButton
        Me.rbOverwriteAll = New System.Windows.Forms.RadioButton
        Me.rbPrompt = New System.Windows.Forms.RadioButton
        Me.Options = New System.Windows.Forms.GroupBox
        Me.btnSaveOpts = New System.Windows.Forms.Button
        Me.lblSaveOpts = New System.Windows.Forms.Label
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.Options.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblDirToProcess
        '
        Me.lblDirToProcess.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDirToProcess.Location = New System.Drawing.Point(136, 48)
        Me.lblDirToProcess.Name = "lblDirToProcess"
        Me.lblDirToProcess.Size = New System.Drawing.Size(456, 24)
        Me.lblDirToProcess.TabIndex = 0
        Me.lblDirToProcess.Text = "..."
        '
        'btnProcessJPGs
        '
        Me.btnProcessJPGs.Enabled = False
        Me.btnProcessJPGs.Location = New System.Drawing.Point(220, 304)
        Me.btnProcessJPGs.Name = "btnProcessJPGs"
        Me.btnProcessJPGs.Size = New System.Drawing.Size(176, 32)
        Me.btnProcessJPGs.TabIndex = 1
        Me.btnProcessJPGs.Text = "Process JPG Images"
        '
        'btnSelectDirectory
        '
        Me.btnSelectDirectory.Location = New System.Drawing.Point(144, 16)
        Me.btnSelectDirectory.Name = "btnSelectDirectory"
        Me.btnSelectDirectory.Size = New System.Drawing.Size(96, 23)
        Me.btnSelectDirectory.TabIndex = 2
        Me.btnSelectDirectory.Text = "Select Directory"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(112, 23)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Directory to Process:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblJPGsFound
        '
        Me.lblJPGsFound.Location = New System.Drawing.Point(384, 16)
        Me.lblJPGsFound.Name = "lblJPGsFound"
        Me.lblJPGsFound.Size = New System.Drawing.Size(208, 23)
        Me.lblJPGsFound.TabIndex = 4
        Me.lblJPGsFound.Text = "Found 0 JPGs to Process"
        Me.lblJPGsFound.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMessage
        '
        Me.lblMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblMessage.Location = New System.Drawing.Point(16, 32)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(568, 16)
        Me.lblMessage.TabIndex = 5
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(16, 16)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(568, 8)
        Me.ProgressBar1.TabIndex = 7
        '
        'lblOutputDir
        '
        Me.lblOutputDir.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutputDir.Location = New System.Drawing.Point(136, 80)
        Me.lblOutputDir.Name = "lblOutputDir"
        Me.lblOutputDir.Size = New System.Drawing.Size(456, 24)
        Me.lblOutputDir.TabIndex = 8
        Me.lblOutputDir.Text = "..."
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(528, 440)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.TabIndex = 2
        Me.btnExit.Text = "Exit"
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label1.Location = New System.Drawing.Point(40, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 16)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Input Directory"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label3.Location = New System.Drawing.Point(40, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 16)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Output Directory"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Teal
        Me.Label4.Location = New System.Drawing.Point(480, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(128, 16)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "watermark-tools.example"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkResize
        '
        Me.chkResize.Location = New System.Drawing.Point(24, 16)
        Me.chkResize.Name = "chkResize"
        Me.chkResize.TabIndex = 12
        Me.chkResize.Text = "Resize Images"
        '
        'cboSize
        '
        Me.cboSize.Enabled = False
        Me.cboSize.Location = New System.Drawing.Point(232, 16)
        Me.cboSize.Name = "cboSize"
        Me.cboSize.Size = New System.Drawing.Size(136, 21)
        Me.cboSize.TabIndex = 13
        Me.cboSize.Text = "Select Max Dimension"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(112, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(112, 23)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Maximum Dimension"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'rbBlack
        '
        Me.rbBlack.Checked = True
        Me.rbBlack.Location = New System.Drawing.Point(8, 0)
        Me.rbBlack.Name = "rbBlack"
        Me.rbBlack.Size = New System.Drawing.Size(64, 24)
        Me.rbBlack.TabIndex = 16
        Me.rbBlack.TabStop = True
        Me.rbBlack.Text = "Black"
        '
        'rbWhite
        '
        Me.rbWhite.Location = New System.Drawing.Point(72, 0)
        Me.rbWhite.Name = "rbWhite"
        Me.rbWhite.Size = New System.Drawing.Size(56, 24)
        Me.rbWhite.TabIndex = 17
        Me.rbWhite.Text = "White"
        '
        'rbRed
        '
        Me.rbRed.Location = New System.Drawing.Point(136, 0)
        Me.rbRed.Name = "rbRed"
        Me.rbRed.Size = New System.Drawing.Size(48, 24)
        Me.rbRed.TabIndex = 18
        Me.rbRed.Text = "Red"
        '
        'rbBlue
        '
        Me.rbBlue.Location = New System.Drawing.Point(192, 0)
        Me.rbBlue.Name = "rbBlue"
        Me.rbBlue.Size = New System.Drawing.Size(48, 24)
        Me.rbBlue.TabIndex = 19
        Me.rbBlue.Text = "Blue"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.lblOutputDir)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.btnSelectDirectory)
        Me.GroupBox2.Controls.Add(Me.lblDirToProcess)
        Me.GroupBox2.Controls.Add(Me.lblJPGsFound)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 24)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(600, 112)
        Me.GroupBox2.TabIndex = 22
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Picture Location"
        '
        'lblOverwriteText
        '
        Me.lblOverwriteText.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOverwriteText.ForeColor = System.Drawing.Color.Maroon
        Me.lblOverwriteText.Location = New System.Drawing.Point(176, 16)
        Me.lblOverwriteText.Name = "lblOverwriteText"
        Me.lblOverwriteText.Size = New System.Drawing.Size(200, 48)
        Me.lblOverwriteText.TabIndex = 16
        Me.lblOverwriteText.Text = "* Will NOT overwrite Original pictures, only previously watermarked images in the" & _
        " 'processed' directory"
        Me.lblOverwriteText.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.llProcessed)
        Me.GroupBox5.Controls.Add(Me.lbNotProcessed)
        Me.GroupBox5.Controls.Add(Me.lblMessage)
        Me.GroupBox5.Controls.Add(Me.ProgressBar1)
        Me.GroupBox5.Location = New System.Drawing.Point(8, 352)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(600, 80)
        Me.GroupBox5.TabIndex = 25
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Progress and Information"
        '
        'llProcessed
        '
        Me.llProcessed.Location = New System.Drawing.Point(16, 56)
        Me.llProcessed.Name = "llProcessed"
        Me.llProcessed.Size = New System.Drawing.Size(280, 16)
        Me.llProcessed.TabIndex = 9
        Me.llProcessed.TabStop = True
        Me.llProcessed.Text = "0 File(s) Processed"
        Me.llProcessed.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbNotProcessed
        '
        Me.lbNotProcessed.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.lbNotProcessed.Location = New System.Drawing.Point(304, 56)
        Me.lbNotProcessed.Name = "lbNotProcessed"
        Me.lbNotProcessed.Size = New System.Drawing.Size(280, 16)
        Me.lbNotProcessed.TabIndex = 8
        Me.lbNotProcessed.TabStop = True
        Me.lbNotProcessed.Text = "0 File(s) Not Processed"
        Me.lbNotProcessed.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(16, 24)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(392, 104)
        Me.TabControl1.TabIndex = 26
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.cboSize)
        Me.TabPage1.Controls.Add(Me.chkResize)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(384, 78)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Resize"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Maroon
        Me.Label8.Location = New System.Drawing.Point(24, 48)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(336, 16)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "* Reduces larger pictures only, will not enlarge smaller pictures"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label9)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.Panel2)
        Me.TabPage2.Controls.Add(Me.Panel1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(384, 78)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Watermark"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(16, 48)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(56, 23)
        Me.Label9.TabIndex = 30
        Me.Label9.Text = "Intensity:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(16, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 23)
        Me.Label6.TabIndex = 29
        Me.Label6.Text = "Color:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.rbMedium)
        Me.Panel2.Controls.Add(Me.rbDark)
        Me.Panel2.Controls.Add(Me.rbLight)
        Me.Panel2.Location = New System.Drawing.Point(80, 48)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(248, 24)
        Me.Panel2.TabIndex = 28
        '
        'rbMedium
        '
        Me.rbMedium.Checked = True
        Me.rbMedium.Location = New System.Drawing.Point(96, 0)
        Me.rbMedium.Name = "rbMedium"
        Me.rbMedium.Size = New System.Drawing.Size(72, 24)
        Me.rbMedium.TabIndex = 23
        Me.rbMedium.TabStop = True
        Me.rbMedium.Text = "Medium"
        '
        'rbDark
        '
        Me.rbDark.Location = New System.Drawing.Point(184, 0)
        Me.rbDark.Name = "rbDark"
        Me.rbDark.Size = New System.Drawing.Size(64, 24)
        Me.rbDark.TabIndex = 24
        Me.rbDark.Text = "Dark"
        '
        'rbLight
        '
        Me.rbLight.Location = New System.Drawing.Point(16, 0)
        Me.rbLight.Name = "rbLight"
        Me.rbLight.Size = New System.Drawing.Size(56, 24)
        Me.rbLight.TabIndex = 22
        Me.rbLight.Text = "Light"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.rbBlue)
        Me.Panel1.Controls.Add(Me.rbRed)
        Me.Panel1.Controls.Add(Me.rbWhite)
        Me.Panel1.Controls.Add(Me.rbBlack)
        Me.Panel1.Location = New System.Drawing.Point(80, 16)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(248, 24)
        Me.Panel1.TabIndex = 27
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.rbOverwriteNone)
        Me.TabPage3.Controls.Add(Me.rbOverwriteAll)
        Me.TabPage3.Controls.Add(Me.rbPrompt)
        Me.TabPage3.Controls.Add(Me.lblOverwriteText)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(384, 78)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Overwrite"
        '
        'rbOverwriteNone
        '
        Me.rbOverwriteNone.Location = New System.Drawing.Point(16, 56)
        Me.rbOverwriteNone.Name = "rbOverwriteNone"
        Me.rbOverwriteNone.Size = New System.Drawing.Size(152, 16)
        Me.rbOverwriteNone.TabIndex = 19
        Me.rbOverwriteNone.Text = "Overwrite None"
        '
        'rbOverwriteAll
        '
        Me.rbOverwriteAll.Location = New System.Drawing.Point(16, 32)
        Me.rbOverwriteAll.Name = "rbOverwriteAll"
        Me.rbOverwriteAll.Size = New System.Drawing.Size(152, 16)
        Me.rbOverwriteAll.TabIndex = 18
        Me.rbOverwriteAll.Text = "Overwrite All Existing (*)"
        '
        'rbPrompt
        '
        Me.rbPrompt.Location = New System.Drawing.Point(16, 8)
        Me.rbPrompt.Name = "rbPrompt"
        Me.rbPrompt.Size = New System.Drawing.Size(152, 16)
        Me.rbPrompt.TabIndex = 17
        Me.rbPrompt.Text = "Prompt / Selective (*)"
        '
        'Options
        '
        Me.Options.Controls.Add(Me.lblSaveOpts)
        Me.Options.Controls.Add(Me.btnSaveOpts)
        Me.Options.Controls.Add(Me.TabControl1)
        Me.Options.Location = New System.Drawing.Point(8, 144)
        Me.Options.Name = "Options"
        Me.Options.Size = New System.Drawing.Size(600, 144)
        Me.Options.TabIndex = 27
        Me.Options.TabStop = False
        Me.Options.Text = "Options"
        '
        'btnSaveOpts
        '
        Me.btnSaveOpts.Location = New System.Drawing.Point(464, 72)
        Me.btnSaveOpts.Name = "btnSaveOpts"
        Me.btnSaveOpts.Size = New System.Drawing.Size(80, 23)
        Me.btnSaveOpts.TabIndex = 27
        Me.btnSaveOpts.Text = "Save Options"
        '
        'lblSaveOpts
        '
        Me.lblSaveOpts.Location = New System.Drawing.Point(416, 104)
        Me.lblSaveOpts.Name = "lblSaveOpts"
        Me.lblSaveOpts.Size = New System.Drawing.Size(176, 24)
        Me.lblSaveOpts.TabIndex = 28
        Me.lblSaveOpts.Text = "."
        Me.lblSaveOpts.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(616, 469)
        Me.Controls.Add(Me.Options)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btnProcessJPGs)
        Me.Controls.Add(Me.btnExit)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.Text = "LanvoTix"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.Options.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
