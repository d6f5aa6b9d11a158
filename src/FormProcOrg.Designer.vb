<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FormProcOrg
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()>
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()>
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
	Public WithEvents _cmdMain_0 As System.Windows.Forms.Button
	Public WithEvents tmrMain As System.Windows.Forms.Timer
	Public WithEvents lstMain As System.Windows.Forms.CheckedListBox
	Public WithEvents _cmdMain_2 As System.Windows.Forms.Button
	Public WithEvents _cmdMain_1 As System.Windows.Forms.Button
	Public WithEvents _lblOpt_1 As System.Windows.Forms.Label
	Public WithEvents _lblOpt_0 As System.Windows.Forms.Label
	Public WithEvents _lblMain_1 As System.Windows.Forms.Label
	Public WithEvents _lblMain_0 As System.Windows.Forms.Label
	Public WithEvents imgMain As System.Windows.Forms.PictureBox
	Public WithEvents cmdMain As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
	Public WithEvents lblMain As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents lblOpt As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormProcOrg))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me._cmdMain_0 = New System.Windows.Forms.Button()
        Me.lstMain = New System.Windows.Forms.CheckedListBox()
        Me._cmdMain_1 = New System.Windows.Forms.Button()
        Me.tmrMain = New System.Windows.Forms.Timer(Me.components)
        Me._cmdMain_2 = New System.Windows.Forms.Button()
        Me._lblOpt_1 = New System.Windows.Forms.Label()
        Me._lblOpt_0 = New System.Windows.Forms.Label()
        Me._lblMain_1 = New System.Windows.Forms.Label()
        Me._lblMain_0 = New System.Windows.Forms.Label()
        Me.imgMain = New System.Windows.Forms.PictureBox()
        Me.cmdMain = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.lblMain = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblOpt = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        CType(Me.imgMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblOpt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_cmdMain_0
        '
        Me._cmdMain_0.BackColor = System.Drawing.SystemColors.Control
        Me._cmdMain_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdMain_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMain.SetIndex(Me._cmdMain_0, CType(0, Short))
        Me._cmdMain_0.Location = New System.Drawing.Point(64, 336)
        Me._cmdMain_0.Name = "_cmdMain_0"
        Me._cmdMain_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdMain_0.Size = New System.Drawing.Size(81, 25)
        Me._cmdMain_0.TabIndex = 1
        Me._cmdMain_0.Text = "&Edit"
        Me.ToolTip1.SetToolTip(Me._cmdMain_0, "Open editor with selected procedure source")
        Me._cmdMain_0.UseVisualStyleBackColor = False
        '
        'lstMain
        '
        Me.lstMain.BackColor = System.Drawing.SystemColors.Window
        Me.lstMain.CheckOnClick = True
        Me.lstMain.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstMain.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstMain.Items.AddRange(New Object() {"Nothing much yet!"})
        Me.lstMain.Location = New System.Drawing.Point(0, 68)
        Me.lstMain.Name = "lstMain"
        Me.lstMain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstMain.Size = New System.Drawing.Size(385, 259)
        Me.lstMain.Sorted = True
        Me.lstMain.TabIndex = 0
        Me.lstMain.TabStop = False
        Me.ToolTip1.SetToolTip(Me.lstMain, "Standard library procedures. Check to include in DLL. Press the Edit button to ed" &
        "it the source.")
        '
        '_cmdMain_1
        '
        Me._cmdMain_1.BackColor = System.Drawing.SystemColors.Control
        Me._cmdMain_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdMain_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMain.SetIndex(Me._cmdMain_1, CType(1, Short))
        Me._cmdMain_1.Location = New System.Drawing.Point(152, 336)
        Me._cmdMain_1.Name = "_cmdMain_1"
        Me._cmdMain_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdMain_1.Size = New System.Drawing.Size(81, 25)
        Me._cmdMain_1.TabIndex = 2
        Me._cmdMain_1.Text = "&Build"
        Me.ToolTip1.SetToolTip(Me._cmdMain_1, "Build user library")
        Me._cmdMain_1.UseVisualStyleBackColor = False
        '
        'tmrMain
        '
        Me.tmrMain.Enabled = True
        Me.tmrMain.Interval = 500
        '
        '_cmdMain_2
        '
        Me._cmdMain_2.BackColor = System.Drawing.SystemColors.Control
        Me._cmdMain_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdMain_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMain.SetIndex(Me._cmdMain_2, CType(2, Short))
        Me._cmdMain_2.Location = New System.Drawing.Point(240, 336)
        Me._cmdMain_2.Name = "_cmdMain_2"
        Me._cmdMain_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdMain_2.Size = New System.Drawing.Size(81, 25)
        Me._cmdMain_2.TabIndex = 3
        Me._cmdMain_2.Text = "&Close"
        Me._cmdMain_2.UseVisualStyleBackColor = False
        '
        '_lblOpt_1
        '
        Me._lblOpt_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblOpt_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblOpt_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOpt.SetIndex(Me._lblOpt_1, CType(1, Short))
        Me._lblOpt_1.Location = New System.Drawing.Point(129, 24)
        Me._lblOpt_1.Name = "_lblOpt_1"
        Me._lblOpt_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblOpt_1.Size = New System.Drawing.Size(249, 41)
        Me._lblOpt_1.TabIndex = 7
        Me._lblOpt_1.Text = "C:\My Simulations plus lots and lots and lots and lots and lots of other text pl" &
    "us some more and even more and even more"
        '
        '_lblOpt_0
        '
        Me._lblOpt_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblOpt_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblOpt_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOpt.SetIndex(Me._lblOpt_0, CType(0, Short))
        Me._lblOpt_0.Location = New System.Drawing.Point(129, 8)
        Me._lblOpt_0.Name = "_lblOpt_0"
        Me._lblOpt_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblOpt_0.Size = New System.Drawing.Size(249, 17)
        Me._lblOpt_0.TabIndex = 6
        Me._lblOpt_0.Text = "Untitled"
        '
        '_lblMain_1
        '
        Me._lblMain_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblMain_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblMain_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMain.SetIndex(Me._lblMain_1, CType(1, Short))
        Me._lblMain_1.Location = New System.Drawing.Point(47, 24)
        Me._lblMain_1.Name = "_lblMain_1"
        Me._lblMain_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblMain_1.Size = New System.Drawing.Size(84, 13)
        Me._lblMain_1.TabIndex = 5
        Me._lblMain_1.Text = "Problem path:"
        '
        '_lblMain_0
        '
        Me._lblMain_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblMain_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblMain_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMain.SetIndex(Me._lblMain_0, CType(0, Short))
        Me._lblMain_0.Location = New System.Drawing.Point(47, 8)
        Me._lblMain_0.Name = "_lblMain_0"
        Me._lblMain_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblMain_0.Size = New System.Drawing.Size(73, 17)
        Me._lblMain_0.TabIndex = 4
        Me._lblMain_0.Text = "Problem file:"
        '
        'imgMain
        '
        Me.imgMain.Cursor = System.Windows.Forms.Cursors.Default
        Me.imgMain.Image = CType(resources.GetObject("imgMain.Image"), System.Drawing.Image)
        Me.imgMain.Location = New System.Drawing.Point(8, 8)
        Me.imgMain.Name = "imgMain"
        Me.imgMain.Size = New System.Drawing.Size(16, 16)
        Me.imgMain.TabIndex = 8
        Me.imgMain.TabStop = False
        '
        'FormProcOrg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(385, 370)
        Me.Controls.Add(Me._cmdMain_0)
        Me.Controls.Add(Me.lstMain)
        Me.Controls.Add(Me._cmdMain_2)
        Me.Controls.Add(Me._cmdMain_1)
        Me.Controls.Add(Me._lblOpt_1)
        Me.Controls.Add(Me._lblOpt_0)
        Me.Controls.Add(Me._lblMain_1)
        Me.Controls.Add(Me._lblMain_0)
        Me.Controls.Add(Me.imgMain)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormProcOrg"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.Text = "Procedure Organizer"
        CType(Me.imgMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblOpt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
