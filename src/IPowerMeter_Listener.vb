''' <summary>
''' Contract through which a listener receives each set of power meter readings.
''' </summary>
Public Interface IPowerMeter_Listener
	Function processData(ByVal U As Single, ByVal I As Single, ByVal P As Single, ByVal kWh As Single, ByVal Ah As Single, ByVal temp As Single) As Boolean
End Interface
