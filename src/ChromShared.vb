Option Strict Off
Option Explicit On

Namespace Global.ChromShared

    ''' <summary>
    ''' Helpers shared by the organizer forms and classes.
    ''' </summary>
    Public Module General

        <System.Runtime.InteropServices.DllImport("kernel32.dll", CharSet:=System.Runtime.InteropServices.CharSet.Auto)>
        Private Function GetShortPathName(ByVal LongPath As String, ByVal ShortPath As System.Text.StringBuilder, ByVal Size As Integer) As Integer
        End Function

        ''' <summary>
        ''' Shows the current error with the name of the procedure it happened in.
        ''' </summary>
        Public Sub DisplayError(ByVal ProcName As String)
            MsgBox("Error in " & ProcName & ":" & vbCrLf & Err.Description, MsgBoxStyle.Exclamation, ProcName)
        End Sub

        Public Sub MakeFormTopMost(ByVal Form As Form)
            Form.TopMost = True
        End Sub

        Public Sub MakeFormNotTopMost(ByVal Form As Form)
            Form.TopMost = False
        End Sub

        ''' <summary>
        ''' Retitles the window whose handle is given, when it belongs to this program.
        ''' </summary>
        Public Sub SetWindowText(ByVal hWnd As Integer, ByVal Text As String)
            Dim Window As Control = Control.FromHandle(New IntPtr(hWnd))
            If Not Window Is Nothing Then Window.Text = Text
        End Sub

        ''' <summary>
        ''' The short 8.3 form of the path where the file system has one, else the path itself.
        ''' </summary>
        Public Function GetShortName(ByVal LongPath As String) As String
            Try
                Dim ShortPath As New System.Text.StringBuilder(260)
                If GetShortPathName(LongPath, ShortPath, ShortPath.Capacity) > 0 Then Return ShortPath.ToString()
            Catch ex As DllNotFoundException
            Catch ex As EntryPointNotFoundException
            End Try
            Return LongPath
        End Function

    End Module

    ''' <summary>
    ''' A modal prompt with a text box: ShowDialog returns OK or Cancel and Result holds the text.
    ''' </summary>
    Public Class InputBoxForm
        Inherits Form

        Private ReadOnly txtMain As New TextBox

        Public Sub New(ByVal Prompt As String, ByVal Title As String)
            Dim lblMain As New Label With {.Text = Prompt, .Location = New Point(8, 8), .AutoSize = True}
            Dim cmdOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
            Dim cmdCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}
            Text = Title
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(320, 130)
            txtMain.SetBounds(8, 70, 304, 20)
            cmdOK.SetBounds(156, 98, 75, 23)
            cmdCancel.SetBounds(237, 98, 75, 23)
            Controls.AddRange(New Control() {lblMain, txtMain, cmdOK, cmdCancel})
            AcceptButton = cmdOK
            CancelButton = cmdCancel
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Return txtMain.Text
            End Get
        End Property
    End Class

End Namespace
