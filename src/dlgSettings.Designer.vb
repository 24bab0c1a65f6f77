<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgSettings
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
		Me.lblCOM = New System.Windows.Forms.Label()
		Me.txtCOM = New System.Windows.Forms.TextBox()
		Me.lblBAUD = New System.Windows.Forms.Label()
		Me.numBAUD = New System.Windows.Forms.NumericUpDown()
		Me.lblTransparenz = New System.Windows.Forms.Label()
		Me.numTransparenz = New System.Windows.Forms.NumericUpDown()
		Me.OK_Button = New System.Windows.Forms.Button()
		Me.Cancel_Button = New System.Windows.Forms.Button()
		CType(Me.numBAUD, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.numTransparenz, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'lblCOM
		'
		Me.lblCOM.AutoSize = True
		Me.lblCOM.Location = New System.Drawing.Point(8, 11)
		Me.lblCOM.Name = "lblCOM"
		Me.lblCOM.Size = New System.Drawing.Size(26, 13)
		Me.lblCOM.TabIndex = 0
		Me.lblCOM.Text = "Port"
		'
		'txtCOM
		'
		Me.txtCOM.Location = New System.Drawing.Point(100, 8)
		Me.txtCOM.Name = "txtCOM"
		Me.txtCOM.Size = New System.Drawing.Size(120, 20)
		Me.txtCOM.TabIndex = 1
		'
		'lblBAUD
		'
		Me.lblBAUD.AutoSize = True
		Me.lblBAUD.Location = New System.Drawing.Point(8, 37)
		Me.lblBAUD.Name = "lblBAUD"
		Me.lblBAUD.Size = New System.Drawing.Size(53, 13)
		Me.lblBAUD.TabIndex = 2
		Me.lblBAUD.Text = "Baud rate"
		'
		'numBAUD
		'
		Me.numBAUD.Location = New System.Drawing.Point(100, 34)
		Me.numBAUD.Maximum = New Decimal(New Integer() {4000000, 0, 0, 0})
		Me.numBAUD.Minimum = New Decimal(New Integer() {50, 0, 0, 0})
		Me.numBAUD.Name = "numBAUD"
		Me.numBAUD.Size = New System.Drawing.Size(120, 20)
		Me.numBAUD.TabIndex = 3
		Me.numBAUD.Value = New Decimal(New Integer() {9600, 0, 0, 0})
		'
		'lblTransparenz
		'
		Me.lblTransparenz.AutoSize = True
		Me.lblTransparenz.Location = New System.Drawing.Point(8, 63)
		Me.lblTransparenz.Name = "lblTransparenz"
		Me.lblTransparenz.Size = New System.Drawing.Size(86, 13)
		Me.lblTransparenz.TabIndex = 4
		Me.lblTransparenz.Text = "Opacity (%)"
		'
		'numTransparenz
		'
		Me.numTransparenz.Location = New System.Drawing.Point(100, 60)
		Me.numTransparenz.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
		Me.numTransparenz.Name = "numTransparenz"
		Me.numTransparenz.Size = New System.Drawing.Size(120, 20)
		Me.numTransparenz.TabIndex = 5
		Me.numTransparenz.Value = New Decimal(New Integer() {50, 0, 0, 0})
		'
		'OK_Button
		'
		Me.OK_Button.Location = New System.Drawing.Point(64, 90)
		Me.OK_Button.Name = "OK_Button"
		Me.OK_Button.Size = New System.Drawing.Size(75, 23)
		Me.OK_Button.TabIndex = 6
		Me.OK_Button.Text = "OK"
		'
		'Cancel_Button
		'
		Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Cancel_Button.Location = New System.Drawing.Point(145, 90)
		Me.Cancel_Button.Name = "Cancel_Button"
		Me.Cancel_Button.Size = New System.Drawing.Size(75, 23)
		Me.Cancel_Button.TabIndex = 7
		Me.Cancel_Button.Text = "Cancel"
		'
		'dlgSettings
		'
		Me.AcceptButton = Me.OK_Button
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.CancelButton = Me.Cancel_Button
		Me.ClientSize = New System.Drawing.Size(228, 121)
		Me.Controls.Add(Me.lblCOM)
		Me.Controls.Add(Me.txtCOM)
		Me.Controls.Add(Me.lblBAUD)
		Me.Controls.Add(Me.numBAUD)
		Me.Controls.Add(Me.lblTransparenz)
		Me.Controls.Add(Me.numTransparenz)
		Me.Controls.Add(Me.OK_Button)
		Me.Controls.Add(Me.Cancel_Button)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "dlgSettings"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Settings"
		Me.TopMost = True
		CType(Me.numBAUD, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.numTransparenz, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents lblCOM As System.Windows.Forms.Label
	Friend WithEvents txtCOM As System.Windows.Forms.TextBox
	Friend WithEvents lblBAUD As System.Windows.Forms.Label
	Friend WithEvents numBAUD As System.Windows.Forms.NumericUpDown
	Friend WithEvents lblTransparenz As System.Windows.Forms.Label
	Friend WithEvents numTransparenz As System.Windows.Forms.NumericUpDown
	Friend WithEvents OK_Button As System.Windows.Forms.Button
	Friend WithEvents Cancel_Button As System.Windows.Forms.Button

End Class
