<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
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
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
		Me.lblAH = New System.Windows.Forms.Label()
		Me.lblKWH = New System.Windows.Forms.Label()
		Me.lblP = New System.Windows.Forms.Label()
		Me.lblI = New System.Windows.Forms.Label()
		Me.lblU = New System.Windows.Forms.Label()
		Me.cmdSettings = New System.Windows.Forms.Button()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.SuspendLayout()
		'
		'lblAH
		'
		Me.lblAH.AutoSize = True
		Me.lblAH.BackColor = System.Drawing.Color.Black
		Me.lblAH.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblAH.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblAH.ForeColor = System.Drawing.Color.Yellow
		Me.lblAH.Location = New System.Drawing.Point(128, 0)
		Me.lblAH.Name = "lblAH"
		Me.lblAH.Size = New System.Drawing.Size(27, 15)
		Me.lblAH.TabIndex = 35
		Me.lblAH.Text = "???"
		Me.lblAH.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.lblAH.UseCompatibleTextRendering = True
		'
		'lblKWH
		'
		Me.lblKWH.AutoSize = True
		Me.lblKWH.BackColor = System.Drawing.Color.Black
		Me.lblKWH.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblKWH.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblKWH.ForeColor = System.Drawing.Color.Yellow
		Me.lblKWH.Location = New System.Drawing.Point(96, 0)
		Me.lblKWH.Name = "lblKWH"
		Me.lblKWH.Size = New System.Drawing.Size(27, 15)
		Me.lblKWH.TabIndex = 33
		Me.lblKWH.Text = "???"
		Me.lblKWH.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.lblKWH.UseCompatibleTextRendering = True
		'
		'lblP
		'
		Me.lblP.AutoSize = True
		Me.lblP.BackColor = System.Drawing.Color.Black
		Me.lblP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblP.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblP.ForeColor = System.Drawing.Color.Yellow
		Me.lblP.Location = New System.Drawing.Point(64, 0)
		Me.lblP.Name = "lblP"
		Me.lblP.Size = New System.Drawing.Size(27, 15)
		Me.lblP.TabIndex = 29
		Me.lblP.Text = "???"
		Me.lblP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.lblP.UseCompatibleTextRendering = True
		'
		'lblI
		'
		Me.lblI.AutoSize = True
		Me.lblI.BackColor = System.Drawing.Color.Black
		Me.lblI.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblI.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblI.ForeColor = System.Drawing.Color.Yellow
		Me.lblI.Location = New System.Drawing.Point(32, 0)
		Me.lblI.Name = "lblI"
		Me.lblI.Size = New System.Drawing.Size(27, 15)
		Me.lblI.TabIndex = 28
		Me.lblI.Text = "???"
		Me.lblI.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.lblI.UseCompatibleTextRendering = True
		'
		'lblU
		'
		Me.lblU.AutoSize = True
		Me.lblU.BackColor = System.Drawing.Color.Black
		Me.lblU.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblU.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblU.ForeColor = System.Drawing.Color.Yellow
		Me.lblU.Location = New System.Drawing.Point(0, 0)
		Me.lblU.Name = "lblU"
		Me.lblU.Size = New System.Drawing.Size(27, 15)
		Me.lblU.TabIndex = 27
		Me.lblU.Text = "???"
		Me.lblU.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.lblU.UseCompatibleTextRendering = True
		'
		'cmdSettings
		'
		Me.cmdSettings.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.cmdSettings.Image = CType(resources.GetObject("cmdSettings.Image"), System.Drawing.Image)
		Me.cmdSettings.Location = New System.Drawing.Point(160, 0)
		Me.cmdSettings.Name = "cmdSettings"
		Me.cmdSettings.Size = New System.Drawing.Size(16, 16)
		Me.cmdSettings.TabIndex = 36
		Me.cmdSettings.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.ToolTip1.SetToolTip(Me.cmdSettings, "Program settings ...")
		Me.cmdSettings.UseVisualStyleBackColor = True
		'
		'MainForm
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.AutoSize = True
		Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.ClientSize = New System.Drawing.Size(405, 19)
		Me.Controls.Add(Me.cmdSettings)
		Me.Controls.Add(Me.lblAH)
		Me.Controls.Add(Me.lblKWH)
		Me.Controls.Add(Me.lblP)
		Me.Controls.Add(Me.lblI)
		Me.Controls.Add(Me.lblU)
		Me.DataBindings.Add(New System.Windows.Forms.Binding("Location", Global.ShackControllerSmall.My.MySettings.Default, "StartupPos", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Location = Global.ShackControllerSmall.My.MySettings.Default.StartupPos
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "MainForm"
		Me.Opacity = 0.6R
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Powermeter"
		Me.TopMost = True
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
    Friend WithEvents lblAH As System.Windows.Forms.Label
    Friend WithEvents lblKWH As System.Windows.Forms.Label
    Friend WithEvents lblP As System.Windows.Forms.Label
    Friend WithEvents lblI As System.Windows.Forms.Label
    Friend WithEvents lblU As System.Windows.Forms.Label
    Friend WithEvents cmdSettings As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
