' The meters, the factory and the forms share My.Settings and the parser's Shared state.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Records what a meter hands on.</summary>
Friend Class RecordingListener
	Implements ShackControllerSmall.IPowerMeter_Listener

	''' <summary>
	''' Each entry holds U, I, P, kWh, Ah and temp in that order; adds are locked because a meter
	''' may call in from its own read thread.
	''' </summary>
	Public ReadOnly Readings As New Collections.Generic.List(Of Single())
	''' <summary>Runs after each reading is recorded, when set.</summary>
	Public AfterReading As Action

	Public Function processData(ByVal U As Single, ByVal I As Single, ByVal P As Single, ByVal kWh As Single, ByVal Ah As Single, ByVal temp As Single) As Boolean Implements ShackControllerSmall.IPowerMeter_Listener.processData
		SyncLock Readings
			Readings.Add(New Single() {U, I, P, kWh, Ah, temp})
		End SyncLock
		' AfterReading runs outside the lock, so it can call back into the meter, such as
		' removeListener, while the meter is still handing on.
		If AfterReading IsNot Nothing Then AfterReading()
		Return True
	End Function
End Class

Public Class MeterTests

	<Fact>
	Public Sub SimulatorHandsReadingsOnUntilStopped()
		Dim meter As New ShackControllerSmall.CPowerMeterDummy()
		Dim listener As New RecordingListener()
		meter.addListener(listener)
		' Started again after a stop, the meter reads again.
		For run As Integer = 1 To 2
			meter.startPort()
			Dim waited As Integer = 0
			' Waits up to 5000 ms in 50 ms steps until at least run readings have arrived, so the
			' second pass shows a restarted port delivers again.
			While listener.Readings.Count < run AndAlso waited < 5000
				Threading.Thread.Sleep(50)
				waited += 50
			End While
			meter.stopPort()
		Next

		Assert.False(meter.isReadThreadRunning())
		Assert.True(listener.Readings.Count >= 2)
		' The simulator's first voltage must lie between 10 and 15.
		Assert.InRange(listener.Readings(0)(0), 10.0F, 15.0F)
	End Sub

	<Fact>
	Public Sub FactoryLoadsTheConfiguredMeterElseTheSimulator()
		Dim settings = ShackControllerSmall.My.MySettings.Default
		' The declared default name must map to the serial meter.
		settings.PowerMeter_ClassName = settings.Properties("PowerMeter_ClassName").DefaultValue
		Assert.IsType(Of ShackControllerSmall.CPowerMeterVALRITRO)(ShackControllerSmall.CPowerMeterFactory.createInstance())

		' An unknown class name makes the factory fall back to the simulator and store the
		' simulator's name in the settings.
		settings.PowerMeter_ClassName = "ShackControllerSmall.NoSuchMeter"
		Assert.IsType(Of ShackControllerSmall.CPowerMeterDummy)(ShackControllerSmall.CPowerMeterFactory.createInstance())
		Assert.Equal("ShackControllerSmall.CPowerMeterDummy", settings.PowerMeter_ClassName)
	End Sub

	''' <summary>Feeds text to the serial meter's parser as its read thread does.</summary>
	Private Function Parse(ByVal text As String) As Collections.Generic.List(Of Single())
		Dim meter As New ShackControllerSmall.CPowerMeterVALRITRO()
		Dim listener As New RecordingListener()
		' The parser's state is Shared: a line feed ends whatever an earlier test left open.
		meter.processChar(vbLf)
		meter.addListener(listener)
		For Each c As Char In text
			meter.processChar(c)
		Next
		Return listener.Readings
	End Function

	<Fact>
	Public Sub SerialFramesReachTheListenerInOrder()
		' Text before "/" is skipped, and only the frame with exactly six values counts; the
		' frames with five and seven values give no reading.
		Dim readings = Parse("ju;nk/x;1.5;2.25;3;4.5;5;6" & vbLf & "/x;1;2;3;4;5" & vbLf & "/x;1;2;3;4;5;6;7" & vbLf)

		Assert.Equal(1, readings.Count)
		Assert.Equal(New Single() {1.5F, 2.25F, 3.0F, 4.5F, 5.0F, 6.0F}, readings(0))
	End Sub

	<Fact>
	Public Sub SerialFrameLongerThanTheBufferIsDropped()
		' A 100-digit field overruns the buffer, so that frame is dropped and the next "/" starts
		' fresh, giving U = 7.
		Dim readings = Parse("/" & New String("9"c, 100) & ";1;2;3;4;5;6" & vbLf & "/x;7;8;9;10;11;12" & vbLf)

		Assert.Equal(1, readings.Count)
		Assert.Equal(7.0F, readings(0)(0))
	End Sub

	<Fact>
	Public Sub ListenerRemovedDuringAFrameLeavesTheOthersTheirReading()
		Dim meter As New ShackControllerSmall.CPowerMeterVALRITRO()
		Dim first As New RecordingListener()
		Dim second As New RecordingListener()
		meter.processChar(vbLf)
		meter.addListener(first)
		meter.addListener(second)
		' The first listener removes itself while the frame is being handed on; each listener must
		' still get exactly one reading.
		first.AfterReading = Sub() meter.removeListener(first)
		For Each c As Char In "/x;1;2;3;4;5;6" & vbLf
			meter.processChar(c)
		Next

		Assert.Single(first.Readings)
		Assert.Single(second.Readings)
	End Sub

End Class
