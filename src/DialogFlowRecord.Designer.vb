Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class DialogFlowRecord
	Inherits System.Windows.Forms.Form
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			Static fTerminateCalled As Boolean
			If Not fTerminateCalled Then
				Form_Terminate_Renamed()
				fTerminateCalled = True
			End If
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents _cmdMain_0 As System.Windows.Forms.Button
	Public WithEvents _cmdMain_1 As System.Windows.Forms.Button
	Public WithEvents _optColumn_1 As System.Windows.Forms.RadioButton
	Public WithEvents _optColumn_2 As System.Windows.Forms.RadioButton
	Public WithEvents _optColumn_0 As System.Windows.Forms.RadioButton
	Public WithEvents _chkProfile_7 As System.Windows.Forms.CheckBox
	Public WithEvents _chkProfile_6 As System.Windows.Forms.CheckBox
	Public WithEvents _chkProfile_5 As System.Windows.Forms.CheckBox
	Public WithEvents _chkProfile_0 As System.Windows.Forms.CheckBox
	Public WithEvents _chkProfile_1 As System.Windows.Forms.CheckBox
	Public WithEvents _chkProfile_2 As System.Windows.Forms.CheckBox
	Public WithEvents _chkProfile_3 As System.Windows.Forms.CheckBox
	Public WithEvents _chkProfile_4 As System.Windows.Forms.CheckBox
	Public WithEvents _grpOpt_3 As System.Windows.Forms.GroupBox
	Public WithEvents _grpOpt_1 As System.Windows.Forms.GroupBox
	Public WithEvents _optStream_1 As System.Windows.Forms.RadioButton
	Public WithEvents _optStream_2 As System.Windows.Forms.RadioButton
	Public WithEvents _optStream_0 As System.Windows.Forms.RadioButton
	Public WithEvents _chkStream_4 As System.Windows.Forms.CheckBox
	Public WithEvents _chkStream_3 As System.Windows.Forms.CheckBox
	Public WithEvents _chkStream_2 As System.Windows.Forms.CheckBox
	Public WithEvents _chkStream_1 As System.Windows.Forms.CheckBox
	Public WithEvents _chkStream_0 As System.Windows.Forms.CheckBox
	Public WithEvents _grpOpt_2 As System.Windows.Forms.GroupBox
	Public WithEvents _grpOpt_0 As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(DialogFlowRecord))
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me._cmdMain_0 = New System.Windows.Forms.Button()
        Me._cmdMain_1 = New System.Windows.Forms.Button()
        Me._grpOpt_1 = New System.Windows.Forms.GroupBox()
        Me._optColumn_1 = New System.Windows.Forms.RadioButton()
        Me._optColumn_2 = New System.Windows.Forms.RadioButton()
        Me._optColumn_0 = New System.Windows.Forms.RadioButton()
        Me._grpOpt_3 = New System.Windows.Forms.GroupBox()
        Me._chkProfile_7 = New System.Windows.Forms.CheckBox()
        Me._chkProfile_6 = New System.Windows.Forms.CheckBox()
        Me._chkProfile_5 = New System.Windows.Forms.CheckBox()
        Me._chkProfile_0 = New System.Windows.Forms.CheckBox()
        Me._chkProfile_1 = New System.Windows.Forms.CheckBox()
        Me._chkProfile_2 = New System.Windows.Forms.CheckBox()
        Me._chkProfile_3 = New System.Windows.Forms.CheckBox()
        Me._chkProfile_4 = New System.Windows.Forms.CheckBox()
        Me._grpOpt_0 = New System.Windows.Forms.GroupBox()
        Me._optStream_1 = New System.Windows.Forms.RadioButton()
        Me._optStream_2 = New System.Windows.Forms.RadioButton()
        Me._optStream_0 = New System.Windows.Forms.RadioButton()
        Me._grpOpt_2 = New System.Windows.Forms.GroupBox()
        Me._chkStream_4 = New System.Windows.Forms.CheckBox()
        Me._chkStream_3 = New System.Windows.Forms.CheckBox()
        Me._chkStream_2 = New System.Windows.Forms.CheckBox()
        Me._chkStream_1 = New System.Windows.Forms.CheckBox()
        Me._chkStream_0 = New System.Windows.Forms.CheckBox()
        Me.chkProfile = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.chkStream = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.cmdMain = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.grpOpt = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.optColumn = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.optStream = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me._grpOpt_1.SuspendLayout()
        Me._grpOpt_3.SuspendLayout()
        Me._grpOpt_0.SuspendLayout()
        Me._grpOpt_2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.Active = True
        CType(Me.chkProfile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkStream, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpOpt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optColumn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optStream, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Text = "Enable History Record"
        Me.ClientSize = New System.Drawing.Size(473, 271)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.Icon = CType(resources.GetObject("DialogFlowRecord.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultLocation
        Me.Visible = False
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ControlBox = True
        Me.Enabled = True
        Me.KeyPreview = False
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpButton = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Normal
        Me.Name = "DialogFlowRecord"
        Me._cmdMain_0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me._cmdMain_0.Text = "&OK"
        Me._cmdMain_0.Size = New System.Drawing.Size(73, 25)
        Me._cmdMain_0.Location = New System.Drawing.Point(156, 236)
        Me._cmdMain_0.TabIndex = 20
        Me.ToolTip1.SetToolTip(Me._cmdMain_0, "Accept selection")
        Me._cmdMain_0.BackColor = System.Drawing.SystemColors.Control
        Me._cmdMain_0.CausesValidation = True
        Me._cmdMain_0.Enabled = True
        Me._cmdMain_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmdMain_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdMain_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdMain_0.TabStop = True
        Me._cmdMain_0.Name = "_cmdMain_0"
        Me._cmdMain_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me._cmdMain_1.Text = "Cancel"
        Me._cmdMain_1.Size = New System.Drawing.Size(73, 25)
        Me._cmdMain_1.Location = New System.Drawing.Point(240, 236)
        Me._cmdMain_1.TabIndex = 21
        Me.ToolTip1.SetToolTip(Me._cmdMain_1, "Ignore selection")
        Me._cmdMain_1.BackColor = System.Drawing.SystemColors.Control
        Me._cmdMain_1.CausesValidation = True
        Me._cmdMain_1.Enabled = True
        Me._cmdMain_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmdMain_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdMain_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdMain_1.TabStop = True
        Me._cmdMain_1.Name = "_cmdMain_1"
        Me._grpOpt_1.Text = "Column Profiles"
        Me._grpOpt_1.Size = New System.Drawing.Size(289, 221)
        Me._grpOpt_1.Location = New System.Drawing.Point(180, 4)
        Me._grpOpt_1.TabIndex = 22
        Me._grpOpt_1.Tag = "NoToggle"
        Me._grpOpt_1.BackColor = System.Drawing.SystemColors.Control
        Me._grpOpt_1.Enabled = True
        Me._grpOpt_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._grpOpt_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._grpOpt_1.Visible = True
        Me._grpOpt_1.Padding = New System.Windows.Forms.Padding(0)
        Me._grpOpt_1.Name = "_grpOpt_1"
        Me._optColumn_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me._optColumn_1.Text = "All Default Profiles"
        Me._optColumn_1.Size = New System.Drawing.Size(145, 17)
        Me._optColumn_1.Location = New System.Drawing.Point(12, 40)
        Me._optColumn_1.TabIndex = 10
        Me._optColumn_1.Checked = True
        Me._optColumn_1.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me._optColumn_1.BackColor = System.Drawing.SystemColors.Control
        Me._optColumn_1.CausesValidation = True
        Me._optColumn_1.Enabled = True
        Me._optColumn_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optColumn_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optColumn_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optColumn_1.Appearance = System.Windows.Forms.Appearance.Normal
        Me._optColumn_1.TabStop = True
        Me._optColumn_1.Visible = True
        Me._optColumn_1.Name = "_optColumn_1"
        Me._optColumn_2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me._optColumn_2.Text = "Specific Profiles"
        Me._optColumn_2.Size = New System.Drawing.Size(145, 17)
        Me._optColumn_2.Location = New System.Drawing.Point(12, 60)
        Me._optColumn_2.TabIndex = 11
        Me._optColumn_2.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me._optColumn_2.BackColor = System.Drawing.SystemColors.Control
        Me._optColumn_2.CausesValidation = True
        Me._optColumn_2.Enabled = True
        Me._optColumn_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optColumn_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optColumn_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optColumn_2.Appearance = System.Windows.Forms.Appearance.Normal
        Me._optColumn_2.TabStop = True
        Me._optColumn_2.Checked = False
        Me._optColumn_2.Visible = True
        Me._optColumn_2.Name = "_optColumn_2"
        Me._optColumn_0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me._optColumn_0.Text = "No Profiles"
        Me._optColumn_0.Size = New System.Drawing.Size(145, 17)
        Me._optColumn_0.Location = New System.Drawing.Point(12, 20)
        Me._optColumn_0.TabIndex = 9
        Me._optColumn_0.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me._optColumn_0.BackColor = System.Drawing.SystemColors.Control
        Me._optColumn_0.CausesValidation = True
        Me._optColumn_0.Enabled = True
        Me._optColumn_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optColumn_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optColumn_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optColumn_0.Appearance = System.Windows.Forms.Appearance.Normal
        Me._optColumn_0.TabStop = True
        Me._optColumn_0.Checked = False
        Me._optColumn_0.Visible = True
        Me._optColumn_0.Name = "_optColumn_0"
        Me._grpOpt_3.Text = "Profiles"
        Me._grpOpt_3.Size = New System.Drawing.Size(269, 125)
        Me._grpOpt_3.Location = New System.Drawing.Point(12, 84)
        Me._grpOpt_3.TabIndex = 24
        Me._grpOpt_3.Tag = "Toggle"
        Me._grpOpt_3.BackColor = System.Drawing.SystemColors.Control
        Me._grpOpt_3.Enabled = True
        Me._grpOpt_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._grpOpt_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._grpOpt_3.Visible = True
        Me._grpOpt_3.Padding = New System.Windows.Forms.Padding(0)
        Me._grpOpt_3.Name = "_grpOpt_3"
        Me._chkProfile_7.Text = "Wall Temperature"
        Me._chkProfile_7.Size = New System.Drawing.Size(117, 17)
        Me._chkProfile_7.Location = New System.Drawing.Point(144, 60)
        Me._chkProfile_7.TabIndex = 19
        Me._chkProfile_7.Tag = "gas_|liq_"
        Me._chkProfile_7.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me._chkProfile_7.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me._chkProfile_7.BackColor = System.Drawing.SystemColors.Control
        Me._chkProfile_7.CausesValidation = True
        Me._chkProfile_7.Enabled = True
        Me._chkProfile_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkProfile_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkProfile_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkProfile_7.Appearance = System.Windows.Forms.Appearance.Normal
        Me._chkProfile_7.TabStop = True
        Me._chkProfile_7.CheckState = System.Windows.Forms.CheckState.Unchecked
        Me._chkProfile_7.Visible = True
        Me._chkProfile_7.Name = "_chkProfile_7"
        Me._chkProfile_6.Text = "Solid Temperature"
        Me._chkProfile_6.Size = New System.Drawing.Size(117, 17)
        Me._chkProfile_6.Location = New System.Drawing.Point(144, 40)
        Me._chkProfile_6.TabIndex = 18
        Me._chkProfile_6.Tag = "gas_|liq_"
        Me._chkProfile_6.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me._chkProfile_6.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me._chkProfile_6.BackColor = System.Drawing.SystemColors.Control
        Me._chkProfile_6.CausesValidation = True
        Me._chkProfile_6.Enabled = True
        Me._chkProfile_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkProfile_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkProfile_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkProfile_6.Appearance = System.Windows.Forms.Appearance.Normal
        Me._chkProfile_6.TabStop = True
        Me._chkProfile_6.CheckState = System.Windows.Forms.CheckState.Unchecked
        Me._chkProfile_6.Visible = True
        Me._chkProfile_6.Name = "_chkProfile_6"
        Me._chkProfile_5.Text = "Fluid Temperature"
        Me._chkProfile_5.Size = New System.Drawing.Size(117, 17)
        Me._chkProfile_5.Location = New System.Drawing.Point(144, 20)
        Me._chkProfile_5.TabIndex = 17
        Me._chkProfile_5.Tag = "gas_|liq_"
        Me._chkProfile_5.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me._chkProfile_5.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me._chkProfile_5.BackColor = System.Drawing.SystemColors.Control
        Me._chkProfile_5.CausesValidation = True
        Me._chkProfile_5.Enabled = True
        Me._chkProfile_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkProfile_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkProfile_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkProfile_5.Appearance = System.Windows.Forms.Appearance.Normal
        Me._chkProfile_5.TabStop = True
        Me._chkProfile_5.CheckState = System.Windows.Forms.CheckState.Unchecked
        Me._chkProfile_5.Visible = True
        Me._chkProfile_5.Name = "_chkProfile_5"
        Me._chkProfile_0.Text = "Material Fraction"
        Me._chkProfile_0.Size = New System.Drawing.Size(117, 17)
        Me._chkProfile_0.Location = New System.Drawing.Point(12, 20)
        Me._chkProfile_0.TabIndex = 12
        Me._chkProfile_0.Tag = "gas_|liq_"
        Me._chkProfile_0.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me._chkProfile_0.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me._chkProfile_0.BackColor = System.Drawing.SystemColors.Control
        Me._chkProfile_0.CausesValidation = True
        Me._chkProfile_0.Enabled = True
        Me._chkProfile_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkProfile_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkProfile_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkProfile_0.Appearance = System.Windows.Forms.Appearance.Normal
        Me._chkProfile_0.TabStop = True
        Me._chkProfile_0.CheckState = System.Windows.Forms.CheckState.Unchecked
        Me._chkProfile_0.Visible = True
        Me._chkProfile_0.Name = "_chkProfile_0"
        Me._chkProfile_1.Text = "Concentration"
        Me._chkProfile_1.Size = New System.Drawing.Size(117, 17)
        Me._chkProfile_1.Location = New System.Drawing.Point(12, 40)
        Me._chkProfile_1.TabIndex = 13
        Me._chkProfile_1.Tag = "gas_|liq_|ionx_|chrom_"
        Me._chkProfile_1.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me._chkProfile_1.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me._chkProfile_1.BackColor = System.Drawing.SystemColors.Control
        Me._chkProfile_1.CausesValidation = True
        Me._chkProfile_1.Enabled = True
        Me._chkProfile_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkProfile_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkProfile_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkProfile_1.Appearance = System.Windows.Forms.Appearance.Normal
        Me._chkProfile_1.TabStop = True
        Me._chkProfile_1.CheckState = System.Windows.Forms.CheckState.Unchecked
        Me._chkProfile_1.Visible = True
        Me._chkProfile_1.Name = "_chkProfile_1"
        Me._chkProfile_2.Text = "Loading"
        Me._chkProfile_2.Size = New System.Drawing.Size(117, 17)
        Me._chkProfile_2.Location = New System.Drawing.Point(12, 60)
        Me._chkProfile_2.TabIndex = 14
        Me._chkProfile_2.Tag = "gas_|liq_|ionx_|chrom_"
        Me._chkProfile_2.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me._chkProfile_2.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me._chkProfile_2.BackColor = System.Drawing.SystemColors.Control
        Me._chkProfile_2.CausesValidation = True
        Me._chkProfile_2.Enabled = True
        Me._chkProfile_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkProfile_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkProfile_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkProfile_2.Appearance = System.Windows.Forms.Appearance.Normal
        Me._chkProfile_2.TabStop = True
        Me._chkProfile_2.CheckState = System.Windows.Forms.CheckState.Unchecked
        Me._chkProfile_2.Visible = True
        Me._chkProfile_2.Name = "_chkProfile_2"
        Me._chkProfile_3.Text = "Pressure"
        Me._chkProfile_3.Size = New System.Drawing.Size(117, 17)
        Me._chkProfile_3.Location = New System.Drawing.Point(12, 80)
        Me._chkProfile_3.TabIndex = 15
        Me._chkProfile_3.Tag = "gas_|liq_|chrom_"
        Me._chkProfile_3.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me._chkProfile_3.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me._chkProfile_3.BackColor = System.Drawing.SystemColors.Control
        Me._chkProfile_3.CausesValidation = True
        Me._chkProfile_3.Enabled = True
        Me._chkProfile_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkProfile_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkProfile_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkProfile_3.Appearance = System.Windows.Forms.Appearance.Normal
        Me._chkProfile_3.TabStop = True
        Me._chkProfile_3.CheckState = System.Windows.Forms.CheckState.Unchecked
        Me._chkProfile_3.Visible = True
        Me._chkProfile_3.Name = "_chkProfile_3"
        Me._chkProfile_4.Text = "Velocity"
        Me._chkProfile_4.Size = New System.Drawing.Size(117, 17)
        Me._chkProfile_4.Location = New System.Drawing.Point(12, 100)
        Me._chkProfile_4.TabIndex = 16
        Me._chkProfile_4.Tag = "gas_|liq_"
        Me._chkProfile_4.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me._chkProfile_4.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me._chkProfile_4.BackColor = System.Drawing.SystemColors.Control
        Me._chkProfile_4.CausesValidation = True
        Me._chkProfile_4.Enabled = True
        Me._chkProfile_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkProfile_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkProfile_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkProfile_4.Appearance = System.Windows.Forms.Appearance.Normal
        Me._chkProfile_4.TabStop = True
        Me._chkProfile_4.CheckState = System.Windows.Forms.CheckState.Unchecked
        Me._chkProfile_4.Visible = True
        Me._chkProfile_4.Name = "_chkProfile_4"
        Me._grpOpt_0.Text = "Stream Variables"
        Me._grpOpt_0.Size = New System.Drawing.Size(169, 221)
        Me._grpOpt_0.Location = New System.Drawing.Point(4, 4)
        Me._grpOpt_0.TabIndex = 0
        Me._grpOpt_0.Tag = "NoToggle"
        Me._grpOpt_0.BackColor = System.Drawing.SystemColors.Control
        Me._grpOpt_0.Enabled = True
        Me._grpOpt_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._grpOpt_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._grpOpt_0.Visible = True
        Me._grpOpt_0.Padding = New System.Windows.Forms.Padding(0)
        Me._grpOpt_0.Name = "_grpOpt_0"
        Me._optStream_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me._optStream_1.Text = "All Variables"
        Me._optStream_1.Size = New System.Drawing.Size(145, 17)
        Me._optStream_1.Location = New System.Drawing.Point(12, 44)
        Me._optStream_1.TabIndex = 2
        Me._optStream_1.Checked = True
        Me._optStream_1.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me._optStream_1.BackColor = System.Drawing.SystemColors.Control
        Me._optStream_1.CausesValidation = True
        Me._optStream_1.Enabled = True
        Me._optStream_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optStream_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optStream_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optStream_1.Appearance = System.Windows.Forms.Appearance.Normal
        Me._optStream_1.TabStop = True
        Me._optStream_1.Visible = True
        Me._optStream_1.Name = "_optStream_1"
        Me._optStream_2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me._optStream_2.Text = "Specific Variables"
        Me._optStream_2.Size = New System.Drawing.Size(145, 17)
        Me._optStream_2.Location = New System.Drawing.Point(12, 64)
        Me._optStream_2.TabIndex = 3
        Me._optStream_2.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me._optStream_2.BackColor = System.Drawing.SystemColors.Control
        Me._optStream_2.CausesValidation = True
        Me._optStream_2.Enabled = True
        Me._optStream_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optStream_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optStream_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optStream_2.Appearance = System.Windows.Forms.Appearance.Normal
        Me._optStream_2.TabStop = True
        Me._optStream_2.Checked = False
        Me._optStream_2.Visible = True
        Me._optStream_2.Name = "_optStream_2"
        Me._optStream_0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me._optStream_0.Text = "No Variables"
        Me._optStream_0.Size = New System.Drawing.Size(145, 17)
        Me._optStream_0.Location = New System.Drawing.Point(12, 24)
        Me._optStream_0.TabIndex = 1
        Me._optStream_0.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me._optStream_0.BackColor = System.Drawing.SystemColors.Control
        Me._optStream_0.CausesValidation = True
        Me._optStream_0.Enabled = True
        Me._optStream_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optStream_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optStream_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optStream_0.Appearance = System.Windows.Forms.Appearance.Normal
        Me._optStream_0.TabStop = True
        Me._optStream_0.Checked = False
        Me._optStream_0.Visible = True
        Me._optStream_0.Name = "_optStream_0"
        Me._grpOpt_2.Text = "Variables"
        Me._grpOpt_2.Size = New System.Drawing.Size(145, 125)
        Me._grpOpt_2.Location = New System.Drawing.Point(12, 84)
        Me._grpOpt_2.TabIndex = 23
        Me._grpOpt_2.Tag = "Toggle"
        Me._grpOpt_2.BackColor = System.Drawing.SystemColors.Control
        Me._grpOpt_2.Enabled = True
        Me._grpOpt_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._grpOpt_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._grpOpt_2.Visible = True
        Me._grpOpt_2.Padding = New System.Windows.Forms.Padding(0)
        Me._grpOpt_2.Name = "_grpOpt_2"
        Me._chkStream_4.Text = "Enthalpy"
        Me._chkStream_4.Size = New System.Drawing.Size(117, 17)
        Me._chkStream_4.Location = New System.Drawing.Point(12, 100)
        Me._chkStream_4.TabIndex = 8
        Me._chkStream_4.Tag = "gas_|liq_"
        Me._chkStream_4.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me._chkStream_4.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me._chkStream_4.BackColor = System.Drawing.SystemColors.Control
        Me._chkStream_4.CausesValidation = True
        Me._chkStream_4.Enabled = True
        Me._chkStream_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkStream_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkStream_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkStream_4.Appearance = System.Windows.Forms.Appearance.Normal
        Me._chkStream_4.TabStop = True
        Me._chkStream_4.CheckState = System.Windows.Forms.CheckState.Unchecked
        Me._chkStream_4.Visible = True
        Me._chkStream_4.Name = "_chkStream_4"
        Me._chkStream_3.Text = "Pressure"
        Me._chkStream_3.Size = New System.Drawing.Size(117, 17)
        Me._chkStream_3.Location = New System.Drawing.Point(12, 80)
        Me._chkStream_3.TabIndex = 7
        Me._chkStream_3.Tag = "gas_|liq_|chrom_"
        Me._chkStream_3.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me._chkStream_3.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me._chkStream_3.BackColor = System.Drawing.SystemColors.Control
        Me._chkStream_3.CausesValidation = True
        Me._chkStream_3.Enabled = True
        Me._chkStream_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkStream_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkStream_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkStream_3.Appearance = System.Windows.Forms.Appearance.Normal
        Me._chkStream_3.TabStop = True
        Me._chkStream_3.CheckState = System.Windows.Forms.CheckState.Unchecked
        Me._chkStream_3.Visible = True
        Me._chkStream_3.Name = "_chkStream_3"
        Me._chkStream_2.Text = "Temperature"
        Me._chkStream_2.Size = New System.Drawing.Size(117, 17)
        Me._chkStream_2.Location = New System.Drawing.Point(12, 60)
        Me._chkStream_2.TabIndex = 6
        Me._chkStream_2.Tag = "gas_|liq_"
        Me._chkStream_2.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me._chkStream_2.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me._chkStream_2.BackColor = System.Drawing.SystemColors.Control
        Me._chkStream_2.CausesValidation = True
        Me._chkStream_2.Enabled = True
        Me._chkStream_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkStream_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkStream_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkStream_2.Appearance = System.Windows.Forms.Appearance.Normal
        Me._chkStream_2.TabStop = True
        Me._chkStream_2.CheckState = System.Windows.Forms.CheckState.Unchecked
        Me._chkStream_2.Visible = True
        Me._chkStream_2.Name = "_chkStream_2"
        Me._chkStream_1.Text = "Composition"
        Me._chkStream_1.Size = New System.Drawing.Size(117, 17)
        Me._chkStream_1.Location = New System.Drawing.Point(12, 40)
        Me._chkStream_1.TabIndex = 5
        Me._chkStream_1.Tag = "gas_|liq_|ionx_|chrom_"
        Me._chkStream_1.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me._chkStream_1.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me._chkStream_1.BackColor = System.Drawing.SystemColors.Control
        Me._chkStream_1.CausesValidation = True
        Me._chkStream_1.Enabled = True
        Me._chkStream_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkStream_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkStream_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkStream_1.Appearance = System.Windows.Forms.Appearance.Normal
        Me._chkStream_1.TabStop = True
        Me._chkStream_1.CheckState = System.Windows.Forms.CheckState.Unchecked
        Me._chkStream_1.Visible = True
        Me._chkStream_1.Name = "_chkStream_1"
        Me._chkStream_0.Text = "Flowrate"
        Me._chkStream_0.Size = New System.Drawing.Size(117, 17)
        Me._chkStream_0.Location = New System.Drawing.Point(12, 20)
        Me._chkStream_0.TabIndex = 4
        Me._chkStream_0.Tag = "gas_|liq_|ionx_|chrom_"
        Me._chkStream_0.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me._chkStream_0.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me._chkStream_0.BackColor = System.Drawing.SystemColors.Control
        Me._chkStream_0.CausesValidation = True
        Me._chkStream_0.Enabled = True
        Me._chkStream_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkStream_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkStream_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkStream_0.Appearance = System.Windows.Forms.Appearance.Normal
        Me._chkStream_0.TabStop = True
        Me._chkStream_0.CheckState = System.Windows.Forms.CheckState.Unchecked
        Me._chkStream_0.Visible = True
        Me._chkStream_0.Name = "_chkStream_0"
        Me.Controls.Add(_cmdMain_0)
        Me.Controls.Add(_cmdMain_1)
        Me.Controls.Add(_grpOpt_1)
        Me.Controls.Add(_grpOpt_0)
        Me._grpOpt_1.Controls.Add(_optColumn_1)
        Me._grpOpt_1.Controls.Add(_optColumn_2)
        Me._grpOpt_1.Controls.Add(_optColumn_0)
        Me._grpOpt_1.Controls.Add(_grpOpt_3)
        Me._grpOpt_3.Controls.Add(_chkProfile_7)
        Me._grpOpt_3.Controls.Add(_chkProfile_6)
        Me._grpOpt_3.Controls.Add(_chkProfile_5)
        Me._grpOpt_3.Controls.Add(_chkProfile_0)
        Me._grpOpt_3.Controls.Add(_chkProfile_1)
        Me._grpOpt_3.Controls.Add(_chkProfile_2)
        Me._grpOpt_3.Controls.Add(_chkProfile_3)
        Me._grpOpt_3.Controls.Add(_chkProfile_4)
        Me._grpOpt_0.Controls.Add(_optStream_1)
        Me._grpOpt_0.Controls.Add(_optStream_2)
        Me._grpOpt_0.Controls.Add(_optStream_0)
        Me._grpOpt_0.Controls.Add(_grpOpt_2)
        Me._grpOpt_2.Controls.Add(_chkStream_4)
        Me._grpOpt_2.Controls.Add(_chkStream_3)
        Me._grpOpt_2.Controls.Add(_chkStream_2)
        Me._grpOpt_2.Controls.Add(_chkStream_1)
        Me._grpOpt_2.Controls.Add(_chkStream_0)
        Me.chkProfile.SetIndex(_chkProfile_7, CType(7, Short))
        Me.chkProfile.SetIndex(_chkProfile_6, CType(6, Short))
        Me.chkProfile.SetIndex(_chkProfile_5, CType(5, Short))
        Me.chkProfile.SetIndex(_chkProfile_0, CType(0, Short))
        Me.chkProfile.SetIndex(_chkProfile_1, CType(1, Short))
        Me.chkProfile.SetIndex(_chkProfile_2, CType(2, Short))
        Me.chkProfile.SetIndex(_chkProfile_3, CType(3, Short))
        Me.chkProfile.SetIndex(_chkProfile_4, CType(4, Short))
        Me.chkStream.SetIndex(_chkStream_4, CType(4, Short))
        Me.chkStream.SetIndex(_chkStream_3, CType(3, Short))
        Me.chkStream.SetIndex(_chkStream_2, CType(2, Short))
        Me.chkStream.SetIndex(_chkStream_1, CType(1, Short))
        Me.chkStream.SetIndex(_chkStream_0, CType(0, Short))
        Me.cmdMain.SetIndex(_cmdMain_0, CType(0, Short))
        Me.cmdMain.SetIndex(_cmdMain_1, CType(1, Short))
        Me.grpOpt.SetIndex(_grpOpt_3, CType(3, Short))
        Me.grpOpt.SetIndex(_grpOpt_1, CType(1, Short))
        Me.grpOpt.SetIndex(_grpOpt_2, CType(2, Short))
        Me.grpOpt.SetIndex(_grpOpt_0, CType(0, Short))
        Me.optColumn.SetIndex(_optColumn_1, CType(1, Short))
        Me.optColumn.SetIndex(_optColumn_2, CType(2, Short))
        Me.optColumn.SetIndex(_optColumn_0, CType(0, Short))
        Me.optStream.SetIndex(_optStream_1, CType(1, Short))
        Me.optStream.SetIndex(_optStream_2, CType(2, Short))
        Me.optStream.SetIndex(_optStream_0, CType(0, Short))
        CType(Me.optStream, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optColumn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpOpt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkStream, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkProfile, System.ComponentModel.ISupportInitialize).EndInit()
        Me._grpOpt_1.ResumeLayout(False)
        Me._grpOpt_3.ResumeLayout(False)
        Me._grpOpt_0.ResumeLayout(False)
        Me._grpOpt_2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Public WithEvents chkProfile As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
    Public WithEvents chkStream As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
    Public WithEvents cmdMain As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    Public WithEvents grpOpt As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
    Public WithEvents optColumn As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents optStream As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
End Class
