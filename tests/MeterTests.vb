' The meters, the factory and the forms share My.Settings and the parser's Shared state.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Records what a meter hands on.</summary>
Friend Class RecordingListener
	Implements ShackControllerSmall.IPowerMeter_Listener

	Public ReadOnly Readings As New Collections.Generic.List(Of Single())

	Public Function processData(ByVal U As Single, ByVal I As Single, ByVal P As Single, ByVal kWh As Single, ByVal Ah As Single, ByVal temp As Single) As Boolean Implements ShackControllerSmall.IPowerMeter_Listener.processData
		SyncLock Readings
			Readings.Add(New Single() {U, I, P, kWh, Ah, temp})
		End SyncLock
		Return True
	End Function
End Class

Public Class MeterTests

	<Fact>
	Public Sub SimulatorHandsReadingsOnUntilStopped()
		Dim meter As New ShackControllerSmall.CPowerMeterDummy()
		Dim listener As New RecordingListener()
		meter.addListener(listener)
		meter.startPort()
		Dim waited As Integer = 0
		While listener.Readings.Count = 0 AndAlso waited < 5000
			Threading.Thread.Sleep(50)
			waited += 50
		End While
		meter.stopPort()

		Assert.False(meter.isReadThreadRunning())
		Assert.NotEmpty(listener.Readings)
		Assert.InRange(listener.Readings(0)(0), 10.0F, 15.0F)
	End Sub

	<Fact>
	Public Sub FactoryFallsBackToSimulatorAndRemembersIt()
		Dim settings = ShackControllerSmall.My.MySettings.Default
		settings.PowerMeter_ClassName = "ShackControllerSmall.NoSuchMeter"

		Dim meter = ShackControllerSmall.CPowerMeterFactory.createInstance()

		Assert.IsType(Of ShackControllerSmall.CPowerMeterDummy)(meter)
		Assert.Equal("ShackControllerSmall.CPowerMeterDummy", settings.PowerMeter_ClassName)
	End Sub

End Class
