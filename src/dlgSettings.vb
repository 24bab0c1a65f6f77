''' <summary>
''' Edits the meter's port and baud rate and the main window's opacity; only OK stores them in
''' My.Settings.
''' </summary>
Public Class dlgSettings

	Private Sub dlgSettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Me.txtCOM.Text = My.Settings.PowerMeter_COM
		Me.numBAUD.Value = My.Settings.PowerMeter_BAUD
		Me.numTransparenz.Value = My.Settings.Transparenz
	End Sub

	Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
		My.Settings.PowerMeter_COM = Me.txtCOM.Text
		My.Settings.PowerMeter_BAUD = Me.numBAUD.Value
		My.Settings.Transparenz = Me.numTransparenz.Value
		Me.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Close()
	End Sub

End Class
