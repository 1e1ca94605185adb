Imports System.Diagnostics
Imports Unique.Utilities

<CLSCompliant(True)> _
Public Class EventLogWriter
    ''' <summary>
    ''' Enter an event log message
    ''' </summary>
    ''' <param name="message"></param>
    ''' <param name="eventType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function WriteToEventLog(ByVal message As String, _
            Optional ByVal eventType As EventLogEntryType = EventLogEntryType.Information) As Boolean

        ' Returns whatever the shared core writer reports.
        Return CoreBase.EventLogWriter.WriteToEventLog(message, eventType)

    End Function
    ''' <summary>
    ''' Enter an exception into the event log
    ''' </summary>
    ''' <param name="ex">The exception to log</param>
    ''' <param name="message"></param>
    ''' <param name="eventType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function WriteExceptionToEventLog(ByVal ex As System.Exception, Optional ByVal message As String = "", _
            Optional ByVal eventType As EventLogEntryType = EventLogEntryType.Error) As Boolean


        ' Returns whatever the shared core writer reports.
        Return CoreBase.EventLogWriter.WriteExceptionToEventLog(ex, message, eventType)

    End Function


    Private Shared Sub DoAdminEvent()

        Dim event1 As DistributedEvents

    End Sub

End Class
