<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogBuildOptions
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		IsInitializing = True
		'This call is required by the Windows Form Designer.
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
	Public WithEvents tmrUpdate As System.Windows.Forms.Timer
	Public WithEvents _cmdMain_1 As System.Windows.Forms.Button
	Public WithEvents chkDebug As System.Windows.Forms.CheckBox
	Public WithEvents txtSimServPath As System.Windows.Forms.TextBox
	Public WithEvents _optServer_3 As System.Windows.Forms.RadioButton
	Public WithEvents _optServer_2 As System.Windows.Forms.RadioButton
	Public WithEvents _optServer_1 As System.Windows.Forms.RadioButton
	Public WithEvents _optServer_0 As System.Windows.Forms.RadioButton
	Public WithEvents lblSimServPath As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents _cmdMain_0 As System.Windows.Forms.Button
	Public WithEvents cmdMain As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
	Public WithEvents optServer As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.tmrUpdate = New System.Windows.Forms.Timer(components)
		Me._cmdMain_1 = New System.Windows.Forms.Button()
		Me.chkDebug = New System.Windows.Forms.CheckBox()
		Me.Frame1 = New System.Windows.Forms.GroupBox()
		Me.txtSimServPath = New System.Windows.Forms.TextBox()
		Me._optServer_3 = New System.Windows.Forms.RadioButton()
		Me._optServer_2 = New System.Windows.Forms.RadioButton()
		Me._optServer_1 = New System.Windows.Forms.RadioButton()
		Me._optServer_0 = New System.Windows.Forms.RadioButton()
		Me.lblSimServPath = New System.Windows.Forms.Label()
		Me._cmdMain_0 = New System.Windows.Forms.Button()
		Me.cmdMain = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(components)
		Me.optServer = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(components)
		Me.Frame1.SuspendLayout()
		CType(Me.cmdMain, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.optServer, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'tmrUpdate
		'
		Me.tmrUpdate.Enabled = True
		Me.tmrUpdate.Interval = 500
		'
		'_cmdMain_1
		'
		Me._cmdMain_1.BackColor = System.Drawing.SystemColors.Control
		Me._cmdMain_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdMain_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdMain.SetIndex(Me._cmdMain_1, CType(1, Short))
		Me._cmdMain_1.Location = New System.Drawing.Point(176, 148)
		Me._cmdMain_1.Name = "_cmdMain_1"
		Me._cmdMain_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdMain_1.Size = New System.Drawing.Size(97, 25)
		Me._cmdMain_1.TabIndex = 9
		Me._cmdMain_1.Text = "Cancel"
		Me._cmdMain_1.UseVisualStyleBackColor = False
		'
		'chkDebug
		'
		Me.chkDebug.BackColor = System.Drawing.SystemColors.Control
		Me.chkDebug.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDebug.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDebug.Location = New System.Drawing.Point(8, 116)
		Me.chkDebug.Name = "chkDebug"
		Me.chkDebug.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDebug.Size = New System.Drawing.Size(161, 17)
		Me.chkDebug.TabIndex = 8
		Me.chkDebug.Text = "Generate Debug Code"
		Me.chkDebug.UseVisualStyleBackColor = False
		'
		'Frame1
		'
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Me.txtSimServPath)
		Me.Frame1.Controls.Add(Me._optServer_3)
		Me.Frame1.Controls.Add(Me._optServer_2)
		Me.Frame1.Controls.Add(Me._optServer_1)
		Me.Frame1.Controls.Add(Me._optServer_0)
		Me.Frame1.Controls.Add(Me.lblSimServPath)
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(0, 0)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(345, 115)
		Me.Frame1.TabIndex = 1
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "Simulation Server Type"
		'
		'txtSimServPath
		'
		Me.txtSimServPath.AcceptsReturn = True
		Me.txtSimServPath.BackColor = System.Drawing.SystemColors.Window
		Me.txtSimServPath.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtSimServPath.Enabled = False
		Me.txtSimServPath.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSimServPath.Location = New System.Drawing.Point(8, 80)
		Me.txtSimServPath.MaxLength = 0
		Me.txtSimServPath.Name = "txtSimServPath"
		Me.txtSimServPath.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSimServPath.Size = New System.Drawing.Size(329, 20)
		Me.txtSimServPath.TabIndex = 6
		'
		'_optServer_3
		'
		Me._optServer_3.BackColor = System.Drawing.SystemColors.Control
		Me._optServer_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._optServer_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optServer.SetIndex(Me._optServer_3, CType(3, Short))
		Me._optServer_3.Location = New System.Drawing.Point(8, 64)
		Me._optServer_3.Name = "_optServer_3"
		Me._optServer_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optServer_3.Size = New System.Drawing.Size(91, 17)
		Me._optServer_3.TabIndex = 5
		Me._optServer_3.TabStop = True
		Me._optServer_3.Text = "Remote UNIX"
		Me._optServer_3.UseVisualStyleBackColor = False
		Me._optServer_3.Visible = False
		'
		'_optServer_2
		'
		Me._optServer_2.BackColor = System.Drawing.SystemColors.Control
		Me._optServer_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._optServer_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optServer.SetIndex(Me._optServer_2, CType(2, Short))
		Me._optServer_2.Location = New System.Drawing.Point(8, 48)
		Me._optServer_2.Name = "_optServer_2"
		Me._optServer_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optServer_2.Size = New System.Drawing.Size(110, 17)
		Me._optServer_2.TabIndex = 4
		Me._optServer_2.TabStop = True
		Me._optServer_2.Text = "Remote Alpha NT"
		Me._optServer_2.UseVisualStyleBackColor = False
		Me._optServer_2.Visible = False
		'
		'_optServer_1
		'
		Me._optServer_1.BackColor = System.Drawing.SystemColors.Control
		Me._optServer_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optServer_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optServer.SetIndex(Me._optServer_1, CType(1, Short))
		Me._optServer_1.Location = New System.Drawing.Point(8, 32)
		Me._optServer_1.Name = "_optServer_1"
		Me._optServer_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optServer_1.Size = New System.Drawing.Size(110, 17)
		Me._optServer_1.TabIndex = 3
		Me._optServer_1.TabStop = True
		Me._optServer_1.Text = "Remote PC"
		Me._optServer_1.UseVisualStyleBackColor = False
		'
		'_optServer_0
		'
		Me._optServer_0.BackColor = System.Drawing.SystemColors.Control
		Me._optServer_0.Checked = True
		Me._optServer_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optServer_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optServer.SetIndex(Me._optServer_0, CType(0, Short))
		Me._optServer_0.Location = New System.Drawing.Point(8, 16)
		Me._optServer_0.Name = "_optServer_0"
		Me._optServer_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optServer_0.Size = New System.Drawing.Size(110, 17)
		Me._optServer_0.TabIndex = 2
		Me._optServer_0.TabStop = True
		Me._optServer_0.Text = "Local PC"
		Me._optServer_0.UseVisualStyleBackColor = False
		'
		'lblSimServPath
		'
		Me.lblSimServPath.BackColor = System.Drawing.SystemColors.Control
		Me.lblSimServPath.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSimServPath.Enabled = False
		Me.lblSimServPath.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSimServPath.Location = New System.Drawing.Point(8, 64)
		Me.lblSimServPath.Name = "lblSimServPath"
		Me.lblSimServPath.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSimServPath.Size = New System.Drawing.Size(102, 13)
		Me.lblSimServPath.TabIndex = 7
		Me.lblSimServPath.Text = "Executable Folder"
		'
		'_cmdMain_0
		'
		Me._cmdMain_0.BackColor = System.Drawing.SystemColors.Control
		Me._cmdMain_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdMain_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdMain.SetIndex(Me._cmdMain_0, CType(0, Short))
		Me._cmdMain_0.Location = New System.Drawing.Point(72, 148)
		Me._cmdMain_0.Name = "_cmdMain_0"
		Me._cmdMain_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdMain_0.Size = New System.Drawing.Size(97, 25)
		Me._cmdMain_0.TabIndex = 0
		Me._cmdMain_0.Text = "&OK"
		Me._cmdMain_0.UseVisualStyleBackColor = False
		'
		'DialogBuildOptions
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(347, 184)
		Me.ControlBox = False
		Me.Controls.Add(Me._cmdMain_1)
		Me.Controls.Add(Me.chkDebug)
		Me.Controls.Add(Me.Frame1)
		Me.Controls.Add(Me._cmdMain_0)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "DialogBuildOptions"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.Text = "Library Build Options"
		Me.Frame1.ResumeLayout(False)
		Me.Frame1.PerformLayout()
		CType(Me.cmdMain, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.optServer, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
