<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormPropOrg
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormPropOrg))
        Me.cboCmpLst = New System.Windows.Forms.ComboBox()
        Me.lblCompLst = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnConf = New System.Windows.Forms.Button()
        Me.btnConfAProp = New System.Windows.Forms.Button()
        Me.btnConv = New System.Windows.Forms.Button()
        Me.btnDef = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'cboCmpLst
        '
        Me.cboCmpLst.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboCmpLst.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboCmpLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCmpLst.FormattingEnabled = True
        Me.cboCmpLst.Location = New System.Drawing.Point(99, 41)
        Me.cboCmpLst.Name = "cboCmpLst"
        Me.cboCmpLst.Size = New System.Drawing.Size(385, 21)
        Me.cboCmpLst.TabIndex = 1
        '
        'lblCompLst
        '
        Me.lblCompLst.AutoSize = True
        Me.lblCompLst.Location = New System.Drawing.Point(12, 44)
        Me.lblCompLst.Name = "lblCompLst"
        Me.lblCompLst.Size = New System.Drawing.Size(80, 13)
        Me.lblCompLst.TabIndex = 2
        Me.lblCompLst.Text = "Component List"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(409, 95)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnConf
        '
        Me.btnConf.Location = New System.Drawing.Point(12, 95)
        Me.btnConf.Name = "btnConf"
        Me.btnConf.Size = New System.Drawing.Size(156, 23)
        Me.btnConf.TabIndex = 4
        Me.btnConf.Text = "Configure Component List"
        Me.btnConf.UseVisualStyleBackColor = True
        '
        'btnConfAProp
        '
        Me.btnConfAProp.Location = New System.Drawing.Point(12, 124)
        Me.btnConfAProp.Name = "btnConfAProp"
        Me.btnConfAProp.Size = New System.Drawing.Size(156, 23)
        Me.btnConfAProp.TabIndex = 6
        Me.btnConfAProp.Text = "Configure Aspen Properties"
        Me.btnConfAProp.UseVisualStyleBackColor = True
        '
        'btnConv
        '
        Me.btnConv.Location = New System.Drawing.Point(12, 153)
        Me.btnConv.Name = "btnConv"
        Me.btnConv.Size = New System.Drawing.Size(156, 23)
        Me.btnConv.TabIndex = 7
        Me.btnConv.Text = "Upgrade Component List"
        Me.btnConv.UseVisualStyleBackColor = True
        '
        'btnDef
        '
        Me.btnDef.Location = New System.Drawing.Point(12, 182)
        Me.btnDef.Name = "btnDef"
        Me.btnDef.Size = New System.Drawing.Size(156, 23)
        Me.btnDef.TabIndex = 8
        Me.btnDef.Text = "Set as Default"
        Me.btnDef.UseVisualStyleBackColor = True
        '
        'FormPropOrg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(496, 214)
        Me.Controls.Add(Me.btnDef)
        Me.Controls.Add(Me.btnConv)
        Me.Controls.Add(Me.btnConfAProp)
        Me.Controls.Add(Me.btnConf)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lblCompLst)
        Me.Controls.Add(Me.cboCmpLst)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FormPropOrg"
        Me.Text = "Property Organizer"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cboCmpLst As System.Windows.Forms.ComboBox
    Friend WithEvents lblCompLst As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnConf As System.Windows.Forms.Button
    Friend WithEvents btnConfAProp As System.Windows.Forms.Button
    Friend WithEvents btnConv As System.Windows.Forms.Button
    Friend WithEvents btnDef As System.Windows.Forms.Button
End Class
