<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class DialogFlowCompList2
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		InitializeComponent()
		IsInitializing = False
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents chkMain As System.Windows.Forms.CheckBox
	Public WithEvents _cboMain_1 As System.Windows.Forms.ComboBox
	Public WithEvents _lblMain_1 As System.Windows.Forms.Label
	Public WithEvents grpMain As System.Windows.Forms.GroupBox
	Public WithEvents _cmdMain_1 As System.Windows.Forms.Button
	Public WithEvents _cmdMain_0 As System.Windows.Forms.Button
	Public WithEvents _cboMain_0 As System.Windows.Forms.ComboBox
	Public WithEvents imgMain As System.Windows.Forms.PictureBox
	Public WithEvents _lblMain_0 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
    Public WithEvents cboMain As Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray
    Public WithEvents cmdMain As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    Public WithEvents lblMain As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(DialogFlowCompList2))
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.grpMain = New System.Windows.Forms.GroupBox
		Me.chkMain = New System.Windows.Forms.CheckBox
		Me._cboMain_1 = New System.Windows.Forms.ComboBox
		Me._lblMain_1 = New System.Windows.Forms.Label
		Me._cmdMain_1 = New System.Windows.Forms.Button
		Me._cmdMain_0 = New System.Windows.Forms.Button
		Me._cboMain_0 = New System.Windows.Forms.ComboBox
		Me.imgMain = New System.Windows.Forms.PictureBox
		Me._lblMain_0 = New System.Windows.Forms.Label
		Me.cboMain = New Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray(Me.components)
		Me.cmdMain = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
		Me.lblMain = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.grpMain.SuspendLayout()
		Me.SuspendLayout()
		Me.ToolTip1.Active = True
		CType(Me.cboMain, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cmdMain, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblMain, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Text = "Flowsheet Component List"
		Me.ClientSize = New System.Drawing.Size(369, 151)
		Me.Location = New System.Drawing.Point(3, 22)
		Me.Icon = CType(resources.GetObject("DialogFlowCompList2.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultLocation
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ControlBox = True
		Me.Enabled = True
		Me.KeyPreview = False
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpButton = False
		Me.WindowState = System.Windows.Forms.FormWindowState.Normal
		Me.Name = "DialogFlowCompList2"
		Me.grpMain.Text = "Bulk Solvent"
		Me.grpMain.Size = New System.Drawing.Size(313, 73)
		Me.grpMain.Location = New System.Drawing.Point(48, 32)
		Me.grpMain.TabIndex = 4
		Me.grpMain.BackColor = System.Drawing.SystemColors.Control
		Me.grpMain.Enabled = True
		Me.grpMain.ForeColor = System.Drawing.SystemColors.ControlText
		Me.grpMain.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.grpMain.Visible = True
		Me.grpMain.Padding = New System.Windows.Forms.Padding(0)
		Me.grpMain.Name = "grpMain"
		Me.chkMain.Text = "Enable Solvent Handling"
		Me.chkMain.Size = New System.Drawing.Size(145, 13)
		Me.chkMain.Location = New System.Drawing.Point(8, 20)
		Me.chkMain.TabIndex = 7
		Me.chkMain.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.chkMain.FlatStyle = System.Windows.Forms.FlatStyle.Standard
		Me.chkMain.BackColor = System.Drawing.SystemColors.Control
		Me.chkMain.CausesValidation = True
		Me.chkMain.Enabled = True
		Me.chkMain.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkMain.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkMain.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkMain.Appearance = System.Windows.Forms.Appearance.Normal
		Me.chkMain.TabStop = True
		Me.chkMain.CheckState = System.Windows.Forms.CheckState.Unchecked
		Me.chkMain.Visible = True
		Me.chkMain.Name = "chkMain"
		Me._cboMain_1.Size = New System.Drawing.Size(181, 21)
		Me._cboMain_1.Location = New System.Drawing.Point(124, 40)
		Me._cboMain_1.TabIndex = 5
		Me._cboMain_1.Text = "Default"
		Me.ToolTip1.SetToolTip(Me._cboMain_1, "Select new component list for flowsheet")
		Me._cboMain_1.BackColor = System.Drawing.SystemColors.Window
		Me._cboMain_1.CausesValidation = True
		Me._cboMain_1.Enabled = True
		Me._cboMain_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboMain_1.IntegralHeight = True
		Me._cboMain_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboMain_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboMain_1.Sorted = False
		Me._cboMain_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
		Me._cboMain_1.TabStop = True
		Me._cboMain_1.Visible = True
		Me._cboMain_1.Name = "_cboMain_1"
		Me._lblMain_1.Text = "Solvent Component List"
		Me._lblMain_1.Size = New System.Drawing.Size(113, 17)
		Me._lblMain_1.Location = New System.Drawing.Point(8, 44)
		Me._lblMain_1.TabIndex = 6
		Me._lblMain_1.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me._lblMain_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblMain_1.Enabled = True
		Me._lblMain_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblMain_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblMain_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblMain_1.UseMnemonic = True
		Me._lblMain_1.Visible = True
		Me._lblMain_1.AutoSize = False
		Me._lblMain_1.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblMain_1.Name = "_lblMain_1"
		Me._cmdMain_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me._cmdMain_1.Text = "Cancel"
		Me._cmdMain_1.Size = New System.Drawing.Size(73, 25)
		Me._cmdMain_1.Location = New System.Drawing.Point(188, 116)
		Me._cmdMain_1.TabIndex = 3
		Me.ToolTip1.SetToolTip(Me._cmdMain_1, "Ignore selection")
		Me._cmdMain_1.BackColor = System.Drawing.SystemColors.Control
		Me._cmdMain_1.CausesValidation = True
		Me._cmdMain_1.Enabled = True
		Me._cmdMain_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._cmdMain_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdMain_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdMain_1.TabStop = True
		Me._cmdMain_1.Name = "_cmdMain_1"
		Me._cmdMain_0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me._cmdMain_0.Text = "&OK"
		Me._cmdMain_0.Size = New System.Drawing.Size(73, 25)
		Me._cmdMain_0.Location = New System.Drawing.Point(108, 116)
		Me._cmdMain_0.TabIndex = 2
		Me.ToolTip1.SetToolTip(Me._cmdMain_0, "Accept selection")
		Me._cmdMain_0.BackColor = System.Drawing.SystemColors.Control
		Me._cmdMain_0.CausesValidation = True
		Me._cmdMain_0.Enabled = True
		Me._cmdMain_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._cmdMain_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdMain_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdMain_0.TabStop = True
		Me._cmdMain_0.Name = "_cmdMain_0"
		Me._cboMain_0.Size = New System.Drawing.Size(181, 21)
		Me._cboMain_0.Location = New System.Drawing.Point(172, 6)
		Me._cboMain_0.TabIndex = 1
		Me._cboMain_0.Text = "Default"
		Me.ToolTip1.SetToolTip(Me._cboMain_0, "Select new component list for flowsheet")
		Me._cboMain_0.BackColor = System.Drawing.SystemColors.Window
		Me._cboMain_0.CausesValidation = True
		Me._cboMain_0.Enabled = True
		Me._cboMain_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboMain_0.IntegralHeight = True
		Me._cboMain_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboMain_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboMain_0.Sorted = False
		Me._cboMain_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
		Me._cboMain_0.TabStop = True
		Me._cboMain_0.Visible = True
		Me._cboMain_0.Name = "_cboMain_0"
		Me.imgMain.Size = New System.Drawing.Size(32, 32)
		Me.imgMain.Location = New System.Drawing.Point(8, 8)
		Me.imgMain.Image = CType(resources.GetObject("imgMain.Image"), System.Drawing.Image)
		Me.imgMain.Enabled = True
		Me.imgMain.Cursor = System.Windows.Forms.Cursors.Default
		Me.imgMain.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Normal
		Me.imgMain.Visible = True
		Me.imgMain.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.imgMain.Name = "imgMain"
		Me._lblMain_0.Text = "Main Component List"
		Me._lblMain_0.Size = New System.Drawing.Size(109, 17)
		Me._lblMain_0.Location = New System.Drawing.Point(48, 8)
		Me._lblMain_0.TabIndex = 0
		Me._lblMain_0.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me._lblMain_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblMain_0.Enabled = True
		Me._lblMain_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblMain_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblMain_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblMain_0.UseMnemonic = True
		Me._lblMain_0.Visible = True
		Me._lblMain_0.AutoSize = False
		Me._lblMain_0.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblMain_0.Name = "_lblMain_0"
		Me.Controls.Add(grpMain)
		Me.Controls.Add(_cmdMain_1)
		Me.Controls.Add(_cmdMain_0)
		Me.Controls.Add(_cboMain_0)
		Me.Controls.Add(imgMain)
		Me.Controls.Add(_lblMain_0)
		Me.grpMain.Controls.Add(chkMain)
		Me.grpMain.Controls.Add(_cboMain_1)
		Me.grpMain.Controls.Add(_lblMain_1)
		Me.cboMain.SetIndex(_cboMain_1, CType(1, Short))
		Me.cboMain.SetIndex(_cboMain_0, CType(0, Short))
		Me.cmdMain.SetIndex(_cmdMain_1, CType(1, Short))
		Me.cmdMain.SetIndex(_cmdMain_0, CType(0, Short))
		Me.lblMain.SetIndex(_lblMain_1, CType(1, Short))
		Me.lblMain.SetIndex(_lblMain_0, CType(0, Short))
		CType(Me.lblMain, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cmdMain, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cboMain, System.ComponentModel.ISupportInitialize).EndInit()
		Me.grpMain.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region 
End Class
