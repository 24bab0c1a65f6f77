Imports System.Windows.Forms

Public Class FormTests

	<Fact>
	Public Sub ProcessDataFillsAndChainsTheLabels()
		Using form As New ShackControllerSmall.MainForm()
			form.processData(1.5F, 2.254F, 3.4F, 4.5F, 5.0F, 99.0F)

			Assert.Equal({"1.50 V", "2.25 A", "3 W", "4.500 kWh", "5.000 Ah"},
						 {form.lblU.Text, form.lblI.Text, form.lblP.Text, form.lblKWH.Text, form.lblAH.Text})
			Assert.Equal(form.lblU.Right + 8, form.lblI.Left)
			Assert.Equal(form.lblI.Right + 8, form.lblP.Left)
			Assert.Equal(form.lblP.Right + 8, form.lblKWH.Left)
			Assert.Equal(form.lblKWH.Right + 8, form.lblAH.Left)
			Assert.Equal(form.lblAH.Right + 8, form.cmdSettings.Left)

			' A meter hands readings on from its read thread; the labels change on the form's thread,
			' the one that made its handle, as showing it does.
			Dim handle As IntPtr = form.Handle
			Dim changedOn As Integer = 0
			AddHandler form.lblU.TextChanged, Sub() changedOn = Threading.Thread.CurrentThread.ManagedThreadId
			Dim reader As New Threading.Thread(Sub() form.processData(7.0F, 0, 0, 0, 0, 0))
			reader.Start()
			reader.Join()
			Dim waited As Integer = 0
			While changedOn = 0 AndAlso waited < 2000
				Application.DoEvents()
				Threading.Thread.Sleep(10)
				waited += 10
			End While
			Assert.Equal("7.00 V", form.lblU.Text)
			Assert.Equal(Threading.Thread.CurrentThread.ManagedThreadId, changedOn)
		End Using
	End Sub

	''' <summary>Opens the dialog as MainForm does, notes the values it shows, edits them and clicks the chosen button.</summary>
	Private Function RunDialog(ByVal button As Func(Of ShackControllerSmall.dlgSettings, Button), ByRef shown As String) As DialogResult
		Dim seen As String = Nothing
		Using dlg As New ShackControllerSmall.dlgSettings()
			AddHandler dlg.Shown, Sub()
									  seen = dlg.txtCOM.Text & " " & dlg.numBAUD.Value & " " & dlg.numTransparenz.Value
									  dlg.txtCOM.Text = "/dev/ttyUSB1"
									  dlg.numBAUD.Value = 19200
									  dlg.numTransparenz.Value = 80
									  button(dlg).PerformClick()
									  ' A dialog that the click did not close fails the test instead of hanging it.
									  If dlg.DialogResult = DialogResult.None Then dlg.DialogResult = DialogResult.Abort
								  End Sub
			RunDialog = dlg.ShowDialog()
		End Using
		shown = seen
	End Function

	<Fact>
	Public Sub DialogOkStoresAndCancelLeavesSettings()
		Dim settings = ShackControllerSmall.My.MySettings.Default
		settings.PowerMeter_COM = "/dev/ttyS0"
		settings.PowerMeter_BAUD = 9600
		settings.Transparenz = 50
		Dim shown As String = Nothing

		Assert.Equal(DialogResult.Cancel, RunDialog(Function(dlg) dlg.Cancel_Button, shown))
		Assert.Equal("/dev/ttyS0 9600 50", shown)
		Assert.Equal("/dev/ttyS0", settings.PowerMeter_COM)
		Assert.Equal(9600, settings.PowerMeter_BAUD)
		Assert.Equal(50, settings.Transparenz)

		Assert.Equal(DialogResult.OK, RunDialog(Function(dlg) dlg.OK_Button, shown))
		Assert.Equal("/dev/ttyUSB1", settings.PowerMeter_COM)
		Assert.Equal(19200, settings.PowerMeter_BAUD)
		Assert.Equal(80, settings.Transparenz)
	End Sub

End Class
