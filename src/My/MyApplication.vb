Namespace My
    Partial Friend Class MyApplication

        ''' <summary>
        ''' Raised after the main form closes, as set by ShutdownStyle; logs, marks the settings for
        ''' saving and writes the log out.
        ''' </summary>
        Private Sub MyApplication_Shutdown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shutdown
            Logging.logEntry(Me, "MyApplication_Shutdown")
            ' Mono saves a setting that was never changed as empty; assigned its own value, each one
            ' is saved as it is when the settings are saved after this handler.
            For Each value As System.Configuration.SettingsPropertyValue In My.Settings.PropertyValues
                value.PropertyValue = value.PropertyValue
            Next
            Logging.logExit(Me, "MyApplication_Shutdown")
            My.Application.Log.DefaultFileLogWriter.Flush()
        End Sub

        ''' <summary>
        ''' Runs before the main form is created; only logs.
        ''' </summary>
        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            Logging.logEntry(Me, "MyApplication_Startup")
            Logging.logExit(Me, "MyApplication_Startup")
        End Sub

    End Class
End Namespace
