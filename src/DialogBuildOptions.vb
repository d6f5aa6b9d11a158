' A dialog that lets the caller pick a server type from a radio-button group, a debug flag and a
' server path, then read them back after it is hidden. Any server except the first enables the
' path field. A timer keeps the first command button enabled only when a usable choice is made.
Option Compare Text
Option Strict Off
Option Explicit On

Friend Class DialogBuildOptions
	Inherits System.Windows.Forms.Form
	
	Public Cancel As Boolean
	
	Private IsInitializing As Boolean
	
    Public Property ServerType() As Short
        Get
            Dim rdoThis As RadioButton

            ' Returns 0 when no button is checked; otherwise the one-based index, so the third
            ' button gives 3.
            ServerType = 0
            For Each rdoThis In optServer
                If rdoThis.Checked Then
                    ServerType = optServer.GetIndex(rdoThis) + 1
                    Exit For
                End If
            Next rdoThis

        End Get
        Set(ByVal Value As Short)
            '-1 -> index off zero
            Dim rdoThis As RadioButton

            ' Values outside 1 to 4 warn and disable the whole group and path field instead of
            ' checking a button.
            If Value >= 1 And Value <= 4 Then
                For Each rdoThis In optServer
                    rdoThis.Enabled = True
                Next rdoThis


                optServer(Value - 1).Checked = True
                lblSimServPath.Enabled = (Value > 1)
                txtSimServPath.Enabled = lblSimServPath.Enabled
            Else
                MsgBox("Invalid server index", MsgBoxStyle.Exclamation, "ServerType")

                For Each rdoThis In optServer
                    rdoThis.Enabled = False
                Next rdoThis

                lblSimServPath.Enabled = False
                txtSimServPath.Enabled = lblSimServPath.Enabled
            End If

        End Set
    End Property


	Public Property DebugMode() As Boolean
		Get
			DebugMode = chkDebug.CheckState = CheckState.Checked
		End Get
		Set(ByVal Value As Boolean)
			' CShort(True) is -1, so Abs makes it 1, which equals Checked; False gives 0, which is
			' Unchecked.
			chkDebug.CheckState = CheckState.Checked * Math.Abs(CShort(Value))
		End Set
	End Property
	
	
	Public Property ServerPath() As String
		Get
			ServerPath = txtSimServPath.Text
		End Get
		Set(ByVal Value As String)
			txtSimServPath.Text = Value
		End Set
	End Property
	
	
	Private Sub cmdMain_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMain.Click
		Dim Index As Short = cmdMain.GetIndex(eventSender)
		
		' Index 1 is the cancelling button; any other index counts as acceptance.
		Cancel = (Index = 1)
		
		' Hidden, not closed, so the caller can still read Cancel and the properties. Setting
		' DialogResult hides it and gives the owner back its input, which Hide alone does not
		' under Mono.
		Me.DialogResult = If(Cancel, DialogResult.Cancel, DialogResult.OK)
	End Sub
	
	Private Sub optServer_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optServer.CheckedChanged
		If IsInitializing Then Exit Sub
		
		If eventSender.Checked Then
			Dim Index As Short = optServer.GetIndex(eventSender)
            ' Index is zero-based here, which matches the setter's Value > 1 test.
            lblSimServPath.Enabled = (Index > 0)
			txtSimServPath.Enabled = lblSimServPath.Enabled
		End If
	End Sub
	
	Private Sub tmrUpdate_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrUpdate.Tick
        ' Polled rather than event-driven, so the button follows both the selection and the path
        ' text.
        cmdMain(0).Enabled = (ServerType = 1) Or (ServerType > 1 And txtSimServPath.Text <> "")
	End Sub
End Class
