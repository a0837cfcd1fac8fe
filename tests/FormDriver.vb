Imports System.Collections.Generic
Imports System.Drawing.Imaging
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program's windows as a user would: each test gets an empty working folder, and the
''' dialogs that the program opens are answered, in order, by a WinForms timer.
''' </summary>
Public MustInherit Class FormDriver
    Implements IDisposable

    Protected ReadOnly WorkDir As String
    ''' <summary>The text of every message box shown, in order.</summary>
    Protected ReadOnly Messages As New List(Of String)
    Private ReadOnly mSteps As New Queue(Of KeyValuePair(Of String, Action(Of Form)))
    Private WithEvents mTimer As New Timer With {.Interval = 50}
    Private mUnexpectedTicks As Integer

    Protected Sub New()
        WorkDir = Path.Combine(Path.GetTempPath(), "quaritra-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(WorkDir)
        Environment.CurrentDirectory = WorkDir
        mTimer.Start()
    End Sub

    ''' <summary>When a window of this type opens, act on it.</summary>
    Protected Sub WhenShown(ByVal formType As String, ByVal act As Action(Of Form))
        mSteps.Enqueue(New KeyValuePair(Of String, Action(Of Form))(formType, act))
    End Sub

    ''' <summary>When a message box opens, click the button with this text.</summary>
    Protected Sub Answer(ByVal button As String)
        WhenShown("MessageBoxForm", Sub(f) ClickButton(f, button))
    End Sub

    ''' <summary>When the folder dialog opens, pick this folder in its tree and click OK.</summary>
    Protected Sub PickFolder(ByVal folder As String)
        WhenShown("DialogForm", Sub(f)
                                    Dim tree As TreeView = f.Controls.OfType(Of TreeView)().Single()
                                    tree.SelectedNode = FindFolder(tree.Nodes, folder)
                                    ClickButton(f, "OK")
                                End Sub)
    End Sub

    ''' <summary>Whether every step was taken.</summary>
    Protected ReadOnly Property AllAnswered As Boolean
        Get
            Return mSteps.Count = 0
        End Get
    End Property

    Private Sub mTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles mTimer.Tick
        Dim open As Form() = Application.OpenForms.Cast(Of Form)().ToArray()
        If open.Length = 0 Then Return
        Dim top As Form = open(open.Length - 1)
        If Not top.Visible Then Return
        mTimer.Stop()
        If top.GetType().Name = "MessageBoxForm" Then
            Messages.Add(CStr(top.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(top)))
        End If
        If mSteps.Count > 0 AndAlso top.GetType().Name = mSteps.Peek().Key Then
            mSteps.Dequeue().Value.Invoke(top)
        ElseIf top.GetType().Name = "MessageBoxForm" Then
            ' A message that no step waits for is closed, and the test sees it in Messages.
            ClickButton(top, "OK")
        ElseIf top.Modal Then
            ' A dialog that no step waits for is closed after ten seconds, so that no test hangs.
            mUnexpectedTicks += 1
            If mUnexpectedTicks > 200 Then top.Close()
        End If
        mTimer.Start()
    End Sub

    Protected Shared Sub ClickButton(ByVal f As Form, ByVal text As String)
        f.Controls.OfType(Of Button)().First(Function(b) b.Text = text).PerformClick()
    End Sub

    Private Shared Function FindFolder(ByVal nodes As TreeNodeCollection, ByVal folder As String) As TreeNode
        For Each node As TreeNode In nodes
            Dim tag As String = node.Tag.ToString()
            If tag = folder Then Return node
            If tag = "Desktop://" OrElse tag = "MyComputer://" OrElse tag = "/" OrElse folder.StartsWith(tag & "/") Then
                node.Expand()
                Dim found As TreeNode = FindFolder(node.Nodes, folder)
                If found IsNot Nothing Then Return found
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>A new main window, shown and loaded.</summary>
    Protected Shared Function ShowForm1() As Form1
        Dim frm As New Form1
        frm.Show()
        Return frm
    End Function

    ''' <summary>Runs the program's own entry point, as the command line starts it.</summary>
    Protected Shared Sub RunProgram(ByVal ParamArray args() As String)
        GetType(Form1).Assembly.EntryPoint.Invoke(Nothing, New Object() {args})
    End Sub

    Protected Shared Function Find(Of T As Control)(ByVal frm As Form, ByVal name As String) As T
        Return CType(frm.Controls.Find(name, True).Single(), T)
    End Function

    ''' <summary>Clicks a link label, as the mouse does.</summary>
    Protected Shared Sub ClickLink(ByVal frm As Form, ByVal name As String)
        Dim link As LinkLabel = Find(Of LinkLabel)(frm, name)
        GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(link, New Object() {New LinkLabelLinkClickedEventArgs(link.Links(0))})
    End Sub

    ''' <summary>A plain grey JPEG.</summary>
    Protected Shared Sub MakePicture(ByVal file As String, ByVal width As Integer, ByVal height As Integer, Optional ByVal format As ImageFormat = Nothing)
        Using bmp As New Bitmap(width, height)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.Gray)
            End Using
            bmp.Save(file, If(format, ImageFormat.Jpeg))
        End Using
    End Sub

    Protected Shared Function SizeOf(ByVal file As String) As Size
        Using img As Image = Image.FromFile(file)
            Return img.Size
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        mTimer.Stop()
        mTimer.Dispose()
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            f.Dispose()
        Next
        Environment.CurrentDirectory = Path.GetTempPath()
        Directory.Delete(WorkDir, True)
    End Sub
End Class
