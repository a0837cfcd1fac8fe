' Entry point that builds one file-path string from the command-line arguments, stores it in a new
' Form1's sFileToProcess, and then runs that form as the application's main window. A small
' settings class with a resize flag and four Short values is declared alongside it.
Imports System

Module modStartup

    ''' <summary>
    ''' Each property stores and returns its backing field with no range checks.
    ''' </summary>
    Public Class cls_configuration
        Private m_Resize As Boolean
        Private m_Size As Short
        Private m_Color As Short
        Private m_Intensity As Short
        Private m_Overwrite As Short
        Public Property Resize() As Boolean
            Get
                Return m_Resize
            End Get
            Set(ByVal value As Boolean)
                m_Resize = value
            End Set
        End Property
        Public Property Size() As Short
            Get
                Return m_Size
            End Get
            Set(ByVal value As Short)
                m_Size = value
            End Set
        End Property
        Public Property Color() As Short
            Get
                Return m_Color
            End Get
            Set(ByVal value As Short)
                m_Color = value
            End Set
        End Property
        Public Property Intensity() As Short
            Get
                Return m_Intensity
            End Get
            Set(ByVal value As Short)
                m_Intensity = value
            End Set
        End Property
        Public Property Overwrite() As Short
            Get
                Return m_Overwrite
            End Get
            Set(ByVal value As Short)
                m_Overwrite = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Windows Forms needs a single-threaded apartment on the UI thread.
    ''' </summary>
    <STAThread()> _
    Public Sub main(ByVal cmdArgs() As String)

        Dim frm As Form1
        Dim s As String
        Dim i As Int16

        Try
            frm = New Form1

            ' UBound of an empty array is -1, so with no arguments s stays Nothing. Split pieces
            ' are rejoined with single spaces: "C:\My" and "Pic.jpg" become "C:\My Pic.jpg".
            If UBound(cmdArgs) > 0 Then
                For i = 0 To UBound(cmdArgs)
                    s = s & cmdArgs(i)
                    If i < UBound(cmdArgs) Then s = s & " "
                Next
            ElseIf UBound(cmdArgs) = 0 Then
                s = cmdArgs(0)
            End If

            frm.sFileToProcess = s
            System.Windows.Forms.Application.Run(frm)

        Catch ex As Exception
            ' Exceptions from building or running the form end up here.
            MsgBox("1: " & ex.Message)
        End Try
    End Sub
End Module
