Imports System.Threading

<CLSCompliant(True)>
Public Class EventLogWriter


	Public Shared Function WriteToEventLog(ByVal message As String, Optional ByVal eventType As Diagnostics.EventLogEntryType = EventLogEntryType.Information) As Boolean

		Dim eventLogName As String = "cairs.net"
		Try
			Dim source As String = "cairs.net"
			eventLogName = My.Application.Info.ProductName
			If Not System.Diagnostics.EventLog.SourceExists(eventLogName) Then
				System.Diagnostics.EventLog.CreateEventSource(eventLogName, source)
			End If
			System.Diagnostics.EventLog.WriteEntry(eventLogName, message, eventType)
			Return True
		Catch ex As Exception
			Try
				System.Diagnostics.EventLog.WriteEntry(eventLogName, message, eventType)
				Return True
			Catch
				Return False
			End Try
		End Try

	End Function

	Public Shared Function WriteExceptionToEventLog(ByVal ex As System.Exception, Optional ByVal message As String = "", Optional ByVal eventType As Diagnostics.EventLogEntryType = EventLogEntryType.Error) As Boolean

		If message <> "" Then message &= vbCrLf
		If ex IsNot Nothing Then message &= ex.ToString
		Return WriteToEventLog(message, eventType)

	End Function

	Public Shared Sub WriteToEventLogAsync(ByVal message As String, Optional ByVal eventType As Diagnostics.EventLogEntryType = EventLogEntryType.Information)

		ThreadPool.QueueUserWorkItem(Sub()
																	 WriteToEventLog(message, eventType)
																 End Sub)

	End Sub

	Public Shared Sub WriteExceptionToEventLogAsync(ByVal ex As System.Exception, Optional ByVal message As String = "", Optional ByVal eventType As Diagnostics.EventLogEntryType = EventLogEntryType.Error)

		ThreadPool.QueueUserWorkItem(Sub()
																	 WriteExceptionToEventLog(ex, message, eventType)
																 End Sub)

	End Sub

End Class
