Public Class formDetails2

    ''' <summary>
    ''' Shared, so the list outlives any one dialog and is read here, not filled.
    ''' </summary>
    Public Shared alFilesProcessed As New ArrayList()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub formDetails2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Escape closes the dialog the same way Done does.
        Me.CancelButton = btnDone
        'THIS is analogous to the FOR EACH control IN Controls... syntax
        Dim [Each] As Object

        ' Shows only what the list holds at load time.
        For Each [Each] In alFilesProcessed
            ListBox1.Items.Add([Each])
        Next

    End Sub

    Private Sub btnDone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDone.Click

        Me.Close()

    End Sub
End Class
