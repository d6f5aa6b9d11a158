' Collects the user's choices in a dialog and reports back through two public flags: bOK records
' that the OK button closed it, and bDirty records that a combo box or check box changed. Change
' handlers do nothing while IsInitializing is True. The first activation resets both flags, so the
' caller's setup does not count as an edit.
Option Strict Off
Option Explicit On

Imports ChromShared.General

Friend Class DialogFlowCompList2
	Inherits System.Windows.Forms.Form

	Public bOK As Boolean
	Public bDirty As Boolean
	
	Private IsInitializing As Boolean = True
	
	Sub DisableSolvent()
		' Any error is passed to DisplayError with the method's name.
		On Error GoTo errHandler
		
		grpMain.Enabled = False
		Dim tControl As System.Windows.Forms.Control
		' Besides grpMain itself, this loop disables each control in Me.Controls whose parent is a
		' GroupBox.
		For	Each tControl In Me.Controls
			If TypeOf tControl.Parent Is System.Windows.Forms.GroupBox Then
				tControl.Enabled = False
			End If
		Next tControl

        Exit Sub
errHandler:
        Call DisplayError("DisableSolvent")
    End Sub
	
    Private Sub cboMain_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboMain.SelectedIndexChanged
        If IsInitializing Then
            Exit Sub
        End If

        Dim Index As Short = cboMain.GetIndex(eventSender)

        bDirty = True

    End Sub
	
    Private Sub chkMain_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkMain.CheckStateChanged
        If IsInitializing Then
            Exit Sub
        End If

        ' The check box enables label 1 and combo box 1 together. The combo box copies the label's
        ' state, so the two always match.
        lblMain.Item(1).Enabled = (chkMain.CheckState = System.Windows.Forms.CheckState.Checked)
        cboMain.Item(1).Enabled = lblMain.Item(1).Enabled
        bDirty = True
    End Sub
	
    Private Sub cmdMain_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMain.Click
        Dim Index As Short = cmdMain.GetIndex(eventSender)

        ' Index 0 is OK. Any other button hides the form with bOK still False from activation.
        If Index = 0 Then
            'OK
            bOK = True
        End If

        ' Hiding rather than closing keeps the form and its flags available for the caller to
        ' read.
        Me.Hide()
    End Sub
	
    Private Sub DialogFlowCompList2_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        ' Only the first activation clears the flags that the caller's setup raised; returning
        ' from another window keeps the user's changes.
        Static bActivated As Boolean
        If bActivated Then Exit Sub
        bActivated = True
        bOK = False
        bDirty = False
    End Sub
End Class
