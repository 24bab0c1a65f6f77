''' <summary>
''' Shows live power meter readings in a row of labels. On load, and again after the settings dialog
''' closes with OK, the factory creates a meter object. It is given the port and baud rate from
''' settings, registered with this form as listener, and started. On close it is stopped and
''' unregistered. Readings arrive through processData, and the labels are laid out again whenever
''' one of them changes size.
''' </summary>
Public Class MainForm
	Implements IPowerMeter_Listener

	''' <summary>
	''' Replaced when new settings are accepted, so the old instance is stopped and unregistered
	''' before it is reassigned.
	''' </summary>
	Private powermeter As CPowerMeterBase

	Private Sub MainForm_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
		Logging.logEntry(Me, "MainForm_Disposed")

		Logging.logExit(Me, "MainForm_Disposed")
	End Sub

	Private Sub MainForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
		Logging.logEntry(Me, "MainForm_FormClosed")

		' The port is stopped before the listener is removed, which is the same order used when
		' the settings change.
		powermeter.stopPort()
		powermeter.removeListener(Me)

		Logging.logExit(Me, "MainForm_FormClosed")
	End Sub

	Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
		Logging.logEntry(Me, "MainForm_FormClosing")


		Logging.logExit(Me, "MainForm_FormClosing")
	End Sub

	Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' This turns off the check that throws when controls are touched from another thread;
		' processData moves readings from a meter's read thread onto the form's thread.
		CheckForIllegalCrossThreadCalls = False

		powermeter = CPowerMeterFactory.createInstance()
		powermeter.PortName = My.Settings.PowerMeter_COM
		powermeter.BaudRate = My.Settings.PowerMeter_BAUD
		powermeter.addListener(Me)
		powermeter.startPort()

		' Transparenz holds a percentage; for example, 80 gives an opacity of 0.8.
		Me.Opacity = My.Settings.Transparenz / 100.0
		Me.Text = My.Application.Info.ProductName

	End Sub

	Public Function processData(ByVal U As Single, ByVal I As Single, ByVal P As Single, ByVal kWh As Single, ByVal Ah As Single, ByVal temp As Single) As Boolean Implements ShackControllerSmall.IPowerMeter_Listener.processData
		If Me.InvokeRequired Then
			' Called on a meter's read thread: the labels change on the form's thread, without
			' waiting, since stopPort on that thread waits for the read thread to end.
			Me.BeginInvoke(New Func(Of Single, Single, Single, Single, Single, Single, Boolean)(AddressOf processData), U, I, P, kWh, Ah, temp)
			Exit Function
		End If
		' Each value is rounded to the decimals its pattern shows; for example, 12.5 becomes
		' "12.50 A" and 1234.6 becomes "1235 W".
		Me.lblI.Text = Format(I, "##0.00 A")
		Me.lblU.Text = Format(U, "##0.00 V")
		Me.lblP.Text = Format(P, "###0 W")
		Me.lblKWH.Text = Format(kWh, "#0.000 kWh")
		Me.lblAH.Text = Format(Ah, "#0.000 Ah")
	End Function


	Private Sub cmdSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSettings.Click
		Dim f As New dlgSettings()

		f.Left = Me.Left
		f.Top = Me.Top + Me.Height
		' ShowDialog blocks until the dialog closes; the meter is rebuilt only on OK.
		f.ShowDialog()

		If (f.DialogResult = Windows.Forms.DialogResult.OK) Then
			powermeter.stopPort()
			powermeter.removeListener(Me)

			' A new instance is created and configured from settings exactly as in MainForm_Load.
			powermeter = CPowerMeterFactory.createInstance()
			powermeter.PortName = My.Settings.PowerMeter_COM
			powermeter.BaudRate = My.Settings.PowerMeter_BAUD
			powermeter.addListener(Me)
			powermeter.startPort()

			Me.Opacity = My.Settings.Transparenz / 100.0
		End If
		' The dialog is disposed whether or not OK was chosen.
		f.Dispose()
	End Sub

	''' <summary>
	''' Places the labels from left to right as U, I, P, kWh and Ah, then the settings button, each
	''' 8 pixels after the previous control's right edge. For example, lblU at 10 with width 50 puts
	''' lblI at 68. Only Left changes here, so this handler does not trigger itself again.
	''' </summary>
	Private Sub doFormResize(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblU.SizeChanged, lblI.SizeChanged, lblP.SizeChanged, lblKWH.SizeChanged, lblAH.SizeChanged
		Dim spacing As Integer = 8

		Me.lblI.Left = Me.lblU.Left + Me.lblU.Width + spacing
		Me.lblP.Left = Me.lblI.Left + Me.lblI.Width + spacing
		Me.lblKWH.Left = Me.lblP.Left + Me.lblP.Width + spacing
		Me.lblAH.Left = Me.lblKWH.Left + Me.lblKWH.Width + spacing

		Me.cmdSettings.Left = Me.lblAH.Left + Me.lblAH.Width + spacing
	End Sub
End Class
