Public Class CPowerMeterFactory

#Region "Constructor,..."

    '''<summary>returns an instance of CPowerMeterBase. Based on the settings it loads a specific version</summary>
    Public Shared Function createInstance() As CPowerMeterBase
        Logging.logEntry("CMeterFactory", "createInstance")

        Dim meterInstance As CPowerMeterBase
        Try
            Dim meterClassName As String = My.Settings.PowerMeter_ClassName

            Logging.logText("CMeterFactory", "createInstance", "Try to load [" & meterClassName & "]")
            ' The type is looked up in the executing assembly, so the setting needs the
            ' namespace-qualified class name.
            ' A type not derived from CPowerMeterBase fails the conversion and also falls back to
            ' the simulator.
            meterInstance = Activator.CreateInstance(Nothing, meterClassName).Unwrap()
        Catch ex As Exception
            Logging.logException("CMeterFactory", "createInstance", ex)
            meterInstance = New CPowerMeterDummy
            ' Later calls then load the simulator directly.
            My.Settings.PowerMeter_ClassName = meterInstance.GetType.FullName
        End Try

        Logging.logText("CMeterFactory", "createInstance", "created instance of [" & meterInstance.GetType.FullName & "]")
        Logging.logExit("CMeterFactory", "createInstance")
        Return meterInstance
    End Function

#End Region

End Class
