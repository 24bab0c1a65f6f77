''' <summary>
''' Writes entries to the application log, each tagged with the caller's full type name and a method
''' name joined by "::". The trace event type marks the entry as a method start, a stop, information
''' or an error. The instance argument must not be Nothing, because its type is read.
''' </summary>
Public Class Logging
	Public Shared Sub logEntry(ByVal instance As Object, ByVal method As String)
		My.Application.Log.WriteEntry(instance.GetType.FullName & "::" & method, System.Diagnostics.TraceEventType.Start)
	End Sub

	Public Shared Sub logExit(ByVal instance As Object, ByVal method As String)
		My.Application.Log.WriteEntry(instance.GetType.FullName & "::" & method, System.Diagnostics.TraceEventType.Stop)
	End Sub

	''' <summary>
	''' This overload appends free text after a dash to the stop entry.
	''' </summary>
	Public Shared Sub logExit(ByVal instance As Object, ByVal method As String, ByVal text As String)
		My.Application.Log.WriteEntry(instance.GetType.FullName & "::" & method & "-" & text, System.Diagnostics.TraceEventType.Stop)
	End Sub

	Public Shared Sub logText(ByVal instance As Object, ByVal method As String, ByVal Text As String)
		My.Application.Log.WriteEntry(instance.GetType.FullName & "::" & method & "-" & Text, System.Diagnostics.TraceEventType.Information)
	End Sub

	Public Shared Sub logException(ByVal instance As Object, ByVal method As String, ByVal ex As Exception)
		' Only the exception's message is written, not its stack trace or inner exceptions.
		My.Application.Log.WriteEntry(instance.GetType.FullName & "::" & method & "-" & ex.Message, System.Diagnostics.TraceEventType.Error)
	End Sub
End Class
