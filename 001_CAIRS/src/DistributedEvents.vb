' Runs a client-side long-poll loop that asks the server for distributed events and raises them
' locally. StartEventMonitor starts the loop unless server-to-client messaging is disabled; each
' DoLongPoll sends an asynchronous "Maintenance.ServerSideEventMonitor" request, and
' LongPollResponse then raises the returned events through DistributedEventClientSide.Receiver and
' polls again, stops, or reports an error. Each ModelState created in the process is stamped with
' a monitor's session GUID.
Imports Unique.Utilities
Public Class DistributedEventMonitor
    ''' <summary>
    ''' Created once per instance, so it identifies one client session for the life of the process.
    ''' </summary>
    Private m_SessionGuid As System.Guid = Guid.NewGuid
    ''' <summary>
    ''' Times the current request so that a quick failure can be told apart from one that ended
    ''' after a long wait.
    ''' </summary>
    Private m_lastPollTime As Stopwatch

    Private frmLongPullInfo As FrmCoreProgressNotification

    Private Shared m_sharedInstance As New DistributedEventMonitor
    Public Shared ReadOnly Property SharedInstance() As DistributedEventMonitor
        Get
            Return m_sharedInstance
        End Get
    End Property

    ' stopping is not needed because when the app terminates, the background threads will shut down
    Public Sub New()
        ' The handler is attached to a shared event, which keeps this instance referenced for as
        ' long as the process runs.
        AddHandler Unique.Utilities.ModelState.ModelStateCreated, AddressOf ModelStateCreatedHandler
    End Sub

    Public ReadOnly Property SessionGuid() As System.Guid
        Get
            Return m_SessionGuid
        End Get
    End Property
    Public Sub StartEventMonitor()
        With New Unique.CAIRS.Common.SysSettings.ValueHelper.ServerToClientMessaging
            If .IsDisabled Then Exit Sub
        End With
        DoLongPoll()

    End Sub
    Private Sub DoLongPoll()
        ' A fresh stopwatch for each request; LongPollResponse reads its elapsed time.
        m_lastPollTime = New Stopwatch
        m_lastPollTime.Start()
        Dim msPoll As New Unique.Utilities.ModelState("Maintenance.ServerSideEventMonitor")
        WinController.TransferControlAsync(msPoll, AddressOf LongPollResponse)
    End Sub
    Private Sub LongPollResponse(ByVal sender As Object, ByVal e As Unique.Utilities.ModelState)
        m_lastPollTime.Stop()
        If e.HashTable.Contains("DistributedEvent.ReturnType") Then
            Dim retval As Unique.Utilities.DistributedEvents.ReturnType = CType(e.HashTable("DistributedEvent.ReturnType"), Unique.Utilities.DistributedEvents.ReturnType)
            ' Any return type other than the two listed ends the loop without polling again.
            Select Case retval
                Case Unique.Utilities.DistributedEvents.ReturnType.Nothing_Found, Unique.Utilities.DistributedEvents.ReturnType.Events_Found_Send_To_Client
                    DoRaiseReceiverEvents(e)
                Case Else
                    Return
            End Select
            DoLongPoll()
        ElseIf e.Exception IsNot Nothing Then
            Unique.CAIRS.Common.EventLogWriter.WriteExceptionToEventLog(e.Exception, "Long poll error", EventLogEntryType.Error)
            Dim isInternet As Boolean = TypeOf e.Exception Is System.Net.WebException
            ' A failure within 5 seconds, e.g. a refused connection after 200 ms, stops polling
            ' and shows the error window, though a WebException does this only in debug mode. A
            ' slower failure, such as a timeout after 30 seconds, is retried straight away.
            If m_lastPollTime.ElapsedMilliseconds < 5000 AndAlso (Main.DebugMode OrElse Not isInternet) Then
                ' Reuses the notification form unless it has never been created or was closed.
                If frmLongPullInfo Is Nothing OrElse frmLongPullInfo.IsDisposed Then
                    frmLongPullInfo = New FrmCoreProgressNotification
                End If

                frmLongPullInfo.ShowProgress(String.Empty)
                frmLongPullInfo.ShowError(New ApplicationException("Long polling is not functioning. Some remote functionality may be disabled." + If(isInternet, " This error is shown only in Debug mode. In non-debug mode, long polling will be reattempted without prompting.", ""), e.Exception), Nothing)
            Else
                DoLongPoll()
            End If

        Else
            'keep polling
            DoLongPoll()
        End If

    End Sub
    Private Sub DoRaiseReceiverEvents(ByVal e As Unique.Utilities.ModelState)
        If e.HashTable.Contains("DistributedEvent.EventList") Then
            Dim eventList As System.Collections.Generic.List(Of Unique.Utilities.DistributedEventRoutingArgs) = CType(e.HashTable("DistributedEvent.EventList"), Generic.List(Of Unique.Utilities.DistributedEventRoutingArgs))
            For Each args As Unique.Utilities.DistributedEventRoutingArgs In eventList
                ' Raised one at a time, in list order.
                DistributedEventClientSide.Receiver.Events.DoRaiseEvent(args)
            Next

        End If
    End Sub
    Private Sub ModelStateCreatedHandler(ByVal ms As Unique.Utilities.ModelState)
        ms.SessionGuid = SessionGuid
    End Sub
End Class
''' <summary>
''' Holds two independent instances, each with its own DistributedEvents object; Receiver is the one
''' the event monitor raises server events on.
''' </summary>
Public Class DistributedEventClientSide
    Private m_Events As New Unique.Utilities.DistributedEvents
    Private Shared m_Receiver As New DistributedEventClientSide
    Public Shared ReadOnly Property Receiver() As DistributedEventClientSide
        Get
            Return m_Receiver
        End Get
    End Property

    Private Shared m_Transmitter As New DistributedEventClientSide
    Public Shared ReadOnly Property Transmitter() As DistributedEventClientSide
        Get
            Return m_Transmitter
        End Get
    End Property
    Public ReadOnly Property Events() As Unique.Utilities.DistributedEvents
        Get
            Return m_Events
        End Get
    End Property

End Class
