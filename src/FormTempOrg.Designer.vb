<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormTempOrg
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		IsInitializing = False
	End Sub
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
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents txtMain As System.Windows.Forms.TextBox
    Public WithEvents lstMain As System.Windows.Forms.ListBox
    Public WithEvents _cmdMain_0 As System.Windows.Forms.Button
	Public WithEvents tmrMain As System.Windows.Forms.Timer
    Public WithEvents _cmdMain_1 As System.Windows.Forms.Button
	Public WithEvents cmdMain As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormTempOrg))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.txtMain = New System.Windows.Forms.TextBox()
		Me.lstMain = New System.Windows.Forms.ListBox()
		Me._cmdMain_0 = New System.Windows.Forms.Button()
		Me._cmdMain_1 = New System.Windows.Forms.Button()
		Me.tmrMain = New System.Windows.Forms.Timer(Me.components)
		Me.cmdMain = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
		CType(Me.cmdMain, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'txtMain
		'
		Me.txtMain.AcceptsReturn = True
		Me.txtMain.BackColor = System.Drawing.SystemColors.Window
		Me.txtMain.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtMain.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMain.Location = New System.Drawing.Point(0, 224)
		Me.txtMain.MaxLength = 0
		Me.txtMain.Multiline = True
		Me.txtMain.Name = "txtMain"
		Me.txtMain.ReadOnly = True
		Me.txtMain.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtMain.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtMain.Size = New System.Drawing.Size(393, 105)
		Me.txtMain.TabIndex = 3
		Me.txtMain.TabStop = False
		Me.txtMain.Text = "No template are available" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
		Me.ToolTip1.SetToolTip(Me.txtMain, "Flowsheet template description")
		'
		'lstMain
		'
		Me.lstMain.BackColor = System.Drawing.SystemColors.Window
		Me.lstMain.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstMain.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstMain.Location = New System.Drawing.Point(0, 0)
		Me.lstMain.Name = "lstMain"
		Me.lstMain.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstMain.Size = New System.Drawing.Size(393, 225)
		Me.lstMain.Sorted = True
		Me.lstMain.TabIndex = 2
		Me.lstMain.TabStop = False
		Me.ToolTip1.SetToolTip(Me.lstMain, "Available flowsheet templates")
		'
		'_cmdMain_0
		'
		Me._cmdMain_0.BackColor = System.Drawing.SystemColors.Control
		Me._cmdMain_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdMain_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdMain.SetIndex(Me._cmdMain_0, CType(0, Short))
		Me._cmdMain_0.Location = New System.Drawing.Point(112, 336)
		Me._cmdMain_0.Name = "_cmdMain_0"
		Me._cmdMain_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdMain_0.Size = New System.Drawing.Size(81, 25)
		Me._cmdMain_0.TabIndex = 0
		Me._cmdMain_0.Text = "C&opy"
		Me.ToolTip1.SetToolTip(Me._cmdMain_0, "Copy the selected flowsheet template")
		Me._cmdMain_0.UseVisualStyleBackColor = False
		'
		'_cmdMain_1
		'
		Me._cmdMain_1.BackColor = System.Drawing.SystemColors.Control
		Me._cmdMain_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdMain_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdMain.SetIndex(Me._cmdMain_1, CType(1, Short))
		Me._cmdMain_1.Location = New System.Drawing.Point(200, 336)
		Me._cmdMain_1.Name = "_cmdMain_1"
		Me._cmdMain_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdMain_1.Size = New System.Drawing.Size(81, 25)
		Me._cmdMain_1.TabIndex = 1
		Me._cmdMain_1.Text = "&Close"
		Me.ToolTip1.SetToolTip(Me._cmdMain_1, "Close the window")
		Me._cmdMain_1.UseVisualStyleBackColor = False
		'
		'tmrMain
		'
		Me.tmrMain.Enabled = True
		Me.tmrMain.Interval = 500
		'
		'FormTempOrg
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(392, 370)
		Me.Controls.Add(Me.txtMain)
		Me.Controls.Add(Me.lstMain)
		Me.Controls.Add(Me._cmdMain_0)
		Me.Controls.Add(Me._cmdMain_1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "FormTempOrg"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.Text = "Flowsheet Template Organizer"
		CType(Me.cmdMain, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
