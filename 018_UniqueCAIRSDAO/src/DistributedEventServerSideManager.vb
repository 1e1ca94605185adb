' Coordinates long-polling client requests with distributed events raised on the server.
' WaitForEvent indexes the calling session by user, profile and admin role, then blocks on that
' session's state holder. Meanwhile, event handlers drop events into minute-sized buckets, and a
' background consumer thread routes them into each target session's ModelState under
' "DistributedEvent.EventList". The consumer then wakes those sessions with a return type and
' discards their holders, so every poll starts with a fresh holder. A timer releases sessions
' whose PollCheckInDateTime is too old, and system shutdown stops the timer and the consumer and
' wakes every waiting session.
Imports System.Threading
Imports Unique.Utilities
Imports Unique.Framework.Security.Model

Public Class DistributedEventServerSideManager
	''' <summary>
	''' Created when the type is first used; its constructor subscribes to events and starts the
	''' consumer thread, so touching SharedInstance starts background work.
	''' </summary>
	Private Shared m_SharedInstance As New DistributedEventServerSideManager

	''' <summary>
	''' Keyed by bucket number from GetTimeBasedBucketKey; SortedList keeps ascending keys, so the
	''' oldest bucket is at index 0 and the newest at Count - 1.
	''' </summary>
	Private Property EventQueue() As New SortedList(Of Integer, List(Of DistributedEventQueueItem))
	''' <summary>
	''' Remembers the user and profile guids each session was indexed under, so DoCleanup can remove
	''' exactly those entries; it survives across polls until the session is released.
	''' </summary>
	Private Property ActiveSessions() As New Dictionary(Of Guid, ActiveSessionStateItem)
	''' <summary>
	''' Holds the wait lock and ModelState for sessions with a pending poll; DoWakeUp removes the
	''' entry, so a session appears here only between DoIndex and its next wake-up.
	''' </summary>
	Private Property SessionEventStateLookup() As New Dictionary(Of Guid, DistributedEventStateHolder)

	''' <summary>
	''' Maps a user guid to its indexed sessions; DoRemoveSessionFromLookupDictionary drops a key
	''' once its set empties.
	''' </summary>
	Private Property UserSessionLookup() As New Dictionary(Of Guid, HashSet(Of Guid))
	Private Property AdminSessionLookup() As New HashSet(Of Guid)
	''' <summary>
	''' Maps a profile guid to the sessions whose privileges include that profile.
	''' </summary>
	Private Property ProfileSessionLookup() As New Dictionary(Of Guid, HashSet(Of Guid))

	''' <summary>
	''' Runs DoQueuedEventConsume; m_consumerThreadLockObject both guards EventQueue writes and is
	''' the monitor the consumer waits on.
	''' </summary>
	Private m_consumerThread As New Thread(New ThreadStart(AddressOf DoQueuedEventConsume))
	Private m_consumerThreadLockObject As New Object
	''' <summary>
	''' Checked only at the top of the consumer loop, so setting it must be followed by a pulse for
	''' the thread to exit.
	''' </summary>
	Private Property IsStopConsumer() As Boolean = False
	Private Const EVENT_QUEUE_BUCKET_SIZE_IN_MINUTES As Integer = 1

	Private m_healthCheckTimer As Timers.Timer
	''' <summary>
	''' 110 seconds, i.e. 110000 ms between stale-session sweeps.
	''' </summary>
	Private HEALTH_CHECK_FREQ_MS As Integer = TimeSpan.FromSeconds(110).TotalMilliseconds

	Private m_ClientWebServiceTimeoutMS As Long = -1
	''' <summary>
	''' Computed once and cached, with -1 meaning not yet read. A setting of 5 minutes gives 300000
	''' - 30000 = 270000 ms; a missing, zero or negative setting gives 600000 - 30000 = 570000 ms.
	''' </summary>
	Public ReadOnly Property ClientWebServiceTimeoutMS() As Long
		Get
			If m_ClientWebServiceTimeoutMS = -1 Then
				Dim serverWebServerMS As Integer = TimeSpan.FromSeconds(30).TotalMilliseconds
				Dim clientWebServiceTimeoutInMinutes As Integer? = ConvHelper.TryInteger(SystemSettings.GetSystemSetting("Client Web Service Timeout (In Minutes)"))
				If clientWebServiceTimeoutInMinutes IsNot Nothing AndAlso CBool(clientWebServiceTimeoutInMinutes > 0) Then
					m_ClientWebServiceTimeoutMS = CInt(TimeSpan.FromMinutes(clientWebServiceTimeoutInMinutes.Value).TotalMilliseconds) - serverWebServerMS
				Else
					m_ClientWebServiceTimeoutMS = CInt(TimeSpan.FromMinutes(10).TotalMilliseconds) - serverWebServerMS
				End If
			End If
			Return m_ClientWebServiceTimeoutMS
		End Get
	End Property

	Public Shared ReadOnly Property SharedInstance() As DistributedEventServerSideManager
		Get
			Return m_SharedInstance
		End Get
	End Property

	''' <summary>
	''' Subscribes to the system shutdown event and all seven distributed event kinds, each handler
	''' only enqueueing, then starts the consumer and the health-check timer.
	''' </summary>
	Public Sub New()
		AddHandler Unique.Utilities.SystemEventsManager.SystemShutdown, AddressOf OnSystemShutdown
		AddHandler DistributedEvents.ServerSideSharedInstance.SessionNotificationEvent, AddressOf SessionNotificationEventHandler
		AddHandler DistributedEvents.ServerSideSharedInstance.UserNotificationEvent, AddressOf UserNotificationEventHandler
		AddHandler DistributedEvents.ServerSideSharedInstance.ProfileNotificationEvent, AddressOf ProfileNotificationEventHandler
		AddHandler DistributedEvents.ServerSideSharedInstance.AdminNotificationEvent, AddressOf AdminNotificationEventHandler
		AddHandler DistributedEvents.ServerSideSharedInstance.SessionBroadcastEvent, AddressOf SessionBroadcastEventHandler
		AddHandler DistributedEvents.ServerSideSharedInstance.UserBroadcastEvent, AddressOf UserBroadcastEventHandler
		AddHandler DistributedEvents.ServerSideSharedInstance.SystemBroadcastEvent, AddressOf SystemBroadcastEventHandler
		m_consumerThread.Start()
		InitHealthCheckTimer()
	End Sub

	''' <summary>
	''' Blocks the calling request until DoWakeUp pulses this session's holder, unless events were
	''' already delivered into the ModelState.
	''' </summary>
	Public Sub WaitForEvent(p_modelState As ModelState, p_privileges As Common.Privileges)
		Dim sessGuid As Guid = p_modelState.SessionGuid
		DoIndex(sessGuid, p_modelState, p_privileges)
		' If a holder already existed, DoIndex kept it, and events keep going to that holder's
		' original ModelState rather than p_modelState.
		Dim evtStateHolder As DistributedEventStateHolder = GetStateObjectBySessionGuid(sessGuid)
		SyncLock m_consumerThreadLockObject
			' Nudges the consumer so queued events from the last two buckets are routed to this
			' newly waiting session.
			Monitor.Pulse(m_consumerThreadLockObject)
		End SyncLock
		' The consumer has filled this ModelState before (or while) the request arrived, so there
		' is nothing to wait for.
		If p_modelState.HashTable.Contains("DistributedEvent.EventList") Then
			Exit Sub
		End If
		SyncLock evtStateHolder.LockObject
			Monitor.Wait(evtStateHolder.LockObject)
		End SyncLock
	End Sub

	''' <summary>
	''' Wakes a waiting poll with SessionLogout and then removes the session from every index.
	''' </summary>
	Public Sub SessionLogout(sessionGuid As Guid)
		ReleaseSession(sessionGuid, DistributedEvents.ReturnType.SessionLogout)
	End Sub

	''' <summary>
	''' Users whose session set is not empty, because empty sets are removed from UserSessionLookup.
	''' </summary>
	Public Function GetActiveUsers() As List(Of Guid)
		Dim userIDs As New List(Of Guid)
		userIDs = UserSessionLookup.Keys.ToList()
		Return userIDs
	End Function

	Private Sub InitHealthCheckTimer()
		m_healthCheckTimer = New Timers.Timer(HEALTH_CHECK_FREQ_MS)
		AddHandler m_healthCheckTimer.Elapsed, AddressOf DoHealthCheck
		m_healthCheckTimer.Enabled = True
	End Sub

	''' <summary>
	''' Works on a ToList snapshot so ReleaseSession can remove entries during the loop. With the
	''' default 570000 ms, a holder last checked in 600000 ms ago is released with HealthCheck.
	''' </summary>
	Private Sub DoHealthCheck(sender As Object, e As Timers.ElapsedEventArgs)
		Dim sessionIDsToRemove As New List(Of Guid)
		Dim dtNow As DateTime = DateTime.Now
		For Each kvp As KeyValuePair(Of Guid, DistributedEventStateHolder) In SessionEventStateLookup.ToList()
			If (dtNow - kvp.Value.PollCheckInDateTime).TotalMilliseconds > ClientWebServiceTimeoutMS Then
				sessionIDsToRemove.Add(kvp.Key)
			End If
		Next
		For Each sessionId As Guid In sessionIDsToRemove
			ReleaseSession(sessionId, DistributedEvents.ReturnType.HealthCheck)
		Next
	End Sub

	Private Sub StopHealthCheckTimer()
		If m_healthCheckTimer IsNot Nothing Then
			m_healthCheckTimer.Enabled = False
			RemoveHandler m_healthCheckTimer.Elapsed, AddressOf DoHealthCheck
		End If
	End Sub

	''' <summary>
	''' Wakes first so the blocked request returns with a reason, then removes the session's user,
	''' profile and admin indexes.
	''' </summary>
	Private Sub ReleaseSession(sessionGuid As Guid, evtReturnType As DistributedEvents.ReturnType)
		DoWakeUp(sessionGuid, evtReturnType)
		DoCleanup(sessionGuid)
	End Sub

	''' <summary>
	''' Uses two independent guards: the state holder is recreated on each poll after DoWakeUp
	''' removes it, but ActiveSessions persists, so the user, profile and admin indexes are built
	''' only on the first poll, using that poll's privileges.
	''' </summary>
	Private Sub DoIndex(sessionGuid As Guid, p_modelState As ModelState, p_privileges As Common.Privileges)
		If Not SessionEventStateLookup.ContainsKey(sessionGuid) Then
			Dim evtStateHolder As New DistributedEventStateHolder
			evtStateHolder.ModelState = p_modelState
			SyncLock SessionEventStateLookup
				SessionEventStateLookup.Add(sessionGuid, evtStateHolder)
			End SyncLock
		End If
		If Not ActiveSessions.ContainsKey(sessionGuid) Then
			' Stored in the ActiveSessionStateItem before it is filled; the loop below adds to
			' that same list object.
			Dim profileGuidList As New List(Of Guid)
			SyncLock ActiveSessions
				ActiveSessions.Add(sessionGuid, New ActiveSessionStateItem With {
					.UserGuid = p_privileges.UserGUID,
					.ProfileGuids = profileGuidList
				})
			End SyncLock
			DoIndexGuidVsHashsetOfSessionGuid(p_privileges.UserGUID, sessionGuid, UserSessionLookup)
			For Each profilePrivilege As ProfilePrivileges In p_privileges.ProfileList
				profileGuidList.Add(profilePrivilege.ProfileGUID)
				DoIndexGuidVsHashsetOfSessionGuid(profilePrivilege.ProfileGUID, sessionGuid, ProfileSessionLookup)
			Next
			' Admin sessions go into a plain set because admin events target all admins, not one
			' guid.
			If p_privileges.IsSystemAdministrator AndAlso Not AdminSessionLookup.Contains(sessionGuid) Then
				SyncLock AdminSessionLookup
					AdminSessionLookup.Add(sessionGuid)
				End SyncLock
			End If
		End If
	End Sub

	''' <summary>
	''' Gets or creates the session set for lookupGuid, then adds the session; HashSet ignores a
	''' duplicate.
	''' </summary>
	Private Sub DoIndexGuidVsHashsetOfSessionGuid(lookupGuid As Guid, sessionGuid As Guid, GuidBySessionLookup As Dictionary(Of Guid, HashSet(Of Guid)))
		Dim hSet As HashSet(Of Guid)
		If Not GuidBySessionLookup.TryGetValue(lookupGuid, hSet) Then
			hSet = New HashSet(Of Guid)
			SyncLock GuidBySessionLookup
				GuidBySessionLookup.Add(lookupGuid, hSet)
			End SyncLock
		End If
		If Not hSet.Contains(sessionGuid) Then
			SyncLock hSet
				hSet.Add(sessionGuid)
			End SyncLock
		End If
	End Sub

	''' <summary>
	''' Returns Nothing when the session has no holder.
	''' </summary>
	Private Function GetStateObjectBySessionGuid(sessionGuid As Guid) As DistributedEventStateHolder
		Dim p_EventStateHolder As DistributedEventStateHolder
		SessionEventStateLookup.TryGetValue(sessionGuid, p_EventStateHolder)
		Return p_EventStateHolder
	End Function

	''' <summary>
	''' Does nothing for a session not in ActiveSessions, so a second release is harmless.
	''' </summary>
	Private Sub DoCleanup(sessionGuid As Guid)
		Dim sessionState As ActiveSessionStateItem
		If ActiveSessions.TryGetValue(sessionGuid, sessionState) Then
			SyncLock ActiveSessions
				ActiveSessions.Remove(sessionGuid)
			End SyncLock
			DoRemoveSessionFromLookupDictionary(UserSessionLookup, sessionGuid, sessionState.UserGuid)
			For Each profileGuid As Guid In sessionState.ProfileGuids
				DoRemoveSessionFromLookupDictionary(ProfileSessionLookup, sessionGuid, profileGuid)
			Next
			DoRemoveGuidFromHashset(AdminSessionLookup, sessionGuid)
		End If
	End Sub

	''' <summary>
	''' Removes the lookup key when its last session leaves, keeping GetActiveUsers and routing
	''' limited to live entries.
	''' </summary>
	Private Sub DoRemoveSessionFromLookupDictionary(lookupDict As Dictionary(Of Guid, HashSet(Of Guid)), sessionGuid As Guid, lookupGuid As Guid)
		Dim hSet As HashSet(Of Guid)
		If lookupDict.TryGetValue(lookupGuid, hSet) Then
			SyncLock lookupDict
				DoRemoveGuidFromHashset(hSet, sessionGuid)
				If hSet.Count = 0 Then
					SyncLock lookupDict
						lookupDict.Remove(lookupGuid)
					End SyncLock
				End If
			End SyncLock
		End If
	End Sub

	Private Sub DoRemoveGuidFromHashset(hset As HashSet(Of Guid), lookupGuid As Guid)
		SyncLock hset
			hset.Remove(lookupGuid)
		End SyncLock
	End Sub

	Private Sub DoRemoveSessionEventState(sessionGuid As Guid)
		SyncLock SessionEventStateLookup
			SessionEventStateLookup.Remove(sessionGuid)
		End SyncLock
	End Sub

	Private Sub SessionNotificationEventHandler(sessionGuid As Guid, sender As Object, e As EventArgs)
		DoAddEventToQueue(New DistributedEventQueueItem With {
		.EventArgs = New DistributedEventRoutingArgs With {
				.sender = sender,
				.e = e,
				.EventType = Unique.Utilities.DistributedEvents.EventType.SessionNotificationEvent,
				.GuidArg = sessionGuid
			}
		})
	End Sub

	Private Sub UserNotificationEventHandler(userGuid As Guid, sender As Object, e As EventArgs)
		DoAddEventToQueue(New DistributedEventQueueItem With {
		.EventArgs = New DistributedEventRoutingArgs With {
				.sender = sender,
				.e = e,
				.EventType = Unique.Utilities.DistributedEvents.EventType.UserNotificationEvent,
				.GuidArg = userGuid
			}
		})
	End Sub

	Private Sub ProfileNotificationEventHandler(profileGuid As Guid, sender As Object, e As EventArgs)
		DoAddEventToQueue(New DistributedEventQueueItem With {
		.EventArgs = New DistributedEventRoutingArgs With {
				.sender = sender,
				.e = e,
				.EventType = Unique.Utilities.DistributedEvents.EventType.ProfileNotificationEvent,
				.GuidArg = profileGuid
			}
		})
	End Sub

	Private Sub AdminNotificationEventHandler(sender As Object, e As EventArgs)
		DoAddEventToQueue(New DistributedEventQueueItem With {
		.EventArgs = New DistributedEventRoutingArgs With {
				.sender = sender,
				.e = e,
				.EventType = Unique.Utilities.DistributedEvents.EventType.AdminNotificationEvent
			}
		})
	End Sub

	Private Sub SessionBroadcastEventHandler(sessionGuid As Guid, sender As Object, e As EventArgs)
		DoAddEventToQueue(New DistributedEventQueueItem With {
		.EventArgs = New DistributedEventRoutingArgs With {
				.sender = sender,
				.e = e,
				.EventType = Unique.Utilities.DistributedEvents.EventType.SessionBroadcastEvent,
				.GuidArg = sessionGuid
			}
		})
	End Sub

	Private Sub SystemBroadcastEventHandler(sender As Object, e As EventArgs)
		DoAddEventToQueue(New DistributedEventQueueItem With {
		.EventArgs = New DistributedEventRoutingArgs With {
				.sender = sender,
				.e = e,
				.EventType = Unique.Utilities.DistributedEvents.EventType.SystemBroadcastEvent
			}
		})
	End Sub

	Private Sub UserBroadcastEventHandler(userGuid As Guid, sender As Object, e As EventArgs)
		DoAddEventToQueue(New DistributedEventQueueItem With {
		.EventArgs = New DistributedEventRoutingArgs With {
				.sender = sender,
				.e = e,
				.EventType = Unique.Utilities.DistributedEvents.EventType.UserBroadcastEvent,
				.GuidArg = userGuid
			}
		})
	End Sub

	Private Sub OnSystemShutdown(sender As Object, e As EventArgs)
		StopHealthCheckTimer()
		' Set before DoWakeUpConsumer so the woken consumer exits its loop instead of waiting
		' again.
		IsStopConsumer = True
		DoWakeUp(SessionEventStateLookup.Keys.ToList(), DistributedEvents.ReturnType.Shutdown)
		DoWakeUpConsumer()
	End Sub

	''' <summary>
	''' Files the item under the bucket of its EventDateTime and pulses the consumer while still
	''' holding the lock.
	''' </summary>
	Private Sub DoAddEventToQueue(evtQueueItm As DistributedEventQueueItem)
		SyncLock m_consumerThreadLockObject
			Dim eventList As List(Of DistributedEventQueueItem)
			Dim bucketKey As Integer = GetTimeBasedBucketKey(evtQueueItm.EventArgs.EventDateTime)
			If Not EventQueue.TryGetValue(bucketKey, eventList) Then
				eventList = New List(Of DistributedEventQueueItem)
				SyncLock EventQueue
					EventQueue.Add(bucketKey, eventList)
				End SyncLock
			End If
			SyncLock eventList
				eventList.Add(evtQueueItm)
			End SyncLock
			Monitor.Pulse(m_consumerThreadLockObject)
		End SyncLock
	End Sub

	Private Function GetTimeBasedBucketKey(dt As DateTime) As Integer
		' Minutes since DateTime.MinValue, rounded by CInt: 89 seconds (1.48 minutes) gives bucket
		' 1, and 91 seconds (1.52 minutes) gives bucket 2.
		Return CInt(TimeSpan.FromTicks(dt.Ticks).TotalMinutes / EVENT_QUEUE_BUCKET_SIZE_IN_MINUTES)
	End Function

	''' <summary>
	''' Each wake re-walks the newest two buckets; SentToSessionSet on each item stops a session
	''' from receiving the same event twice across passes.
	''' </summary>
	Private Sub DoQueuedEventConsume()
		While Not IsStopConsumer
			SyncLock m_consumerThreadLockObject
				Dim affectedSessionSet As New HashSet(Of Guid)
				' With 5 buckets, i runs 3 to 4; with 1 bucket, Max(-1, 0) gives 0 to 0.
				For i As Integer = Math.Max(EventQueue.Count - 2, 0) To EventQueue.Count - 1
					Dim eventList As List(Of DistributedEventQueueItem) = EventQueue.ElementAt(i).Value
					For Each evtItm As DistributedEventQueueItem In eventList
						DoProcessEventQueueItem(evtItm, affectedSessionSet)
					Next
				Next
				DoWakeUp(affectedSessionSet, DistributedEvents.ReturnType.EventResponse)
				' Clean up the event queue
				SyncLock EventQueue
					' Removes Count - 2 oldest buckets, e.g. 3 of 5, so only the two just
					' processed remain; the loop doesn't run when there are two or fewer.
					For i As Integer = 0 To EventQueue.Count - 3
						EventQueue.RemoveAt(0)
					Next
				End SyncLock
				' Releases the lock while waiting, so producers and WaitForEvent can enter and
				' pulse; after reacquiring, the loop rechecks IsStopConsumer.
				Monitor.Wait(m_consumerThreadLockObject)
			End SyncLock
		End While
	End Sub

	''' <summary>
	''' Session events target GuidArg; user and profile events target GuidArg's sessions; admin
	''' events target admin sessions; SessionBroadcast targets every waiting session except GuidArg;
	''' UserBroadcast targets sessions of every user except GuidArg; SystemBroadcast targets every
	''' waiting session.
	''' </summary>
	Private Sub DoProcessEventQueueItem(evtItm As DistributedEventQueueItem, ByRef affectedSessionSet As HashSet(Of Guid))
		Select Case evtItm.EventArgs.EventType
			Case Unique.Utilities.DistributedEvents.EventType.SessionNotificationEvent
				DoAddEventToSessionModelState(evtItm, affectedSessionSet, evtItm.EventArgs.GuidArg)
			Case Unique.Utilities.DistributedEvents.EventType.UserNotificationEvent
				DoAddEventToCollection(UserSessionLookup, evtItm.EventArgs.GuidArg, evtItm, affectedSessionSet)
			Case Unique.Utilities.DistributedEvents.EventType.ProfileNotificationEvent
				DoAddEventToCollection(ProfileSessionLookup, evtItm.EventArgs.GuidArg, evtItm, affectedSessionSet)
			Case Unique.Utilities.DistributedEvents.EventType.AdminNotificationEvent
				DoAddEventToCollection(AdminSessionLookup, evtItm, affectedSessionSet)
			Case Unique.Utilities.DistributedEvents.EventType.SessionBroadcastEvent
				DoAddEventToCollection(SessionEventStateLookup.Keys.Where(Function(x) x <> evtItm.EventArgs.GuidArg), evtItm, affectedSessionSet)
			Case Unique.Utilities.DistributedEvents.EventType.UserBroadcastEvent
				DoAddEventToCollection(UserSessionLookup.Where(Function(x) x.Key <> evtItm.EventArgs.GuidArg).SelectMany(Function(x) x.Value), evtItm, affectedSessionSet)
			Case Unique.Utilities.DistributedEvents.EventType.SystemBroadcastEvent
				DoAddEventToCollection(SessionEventStateLookup.Keys, evtItm, affectedSessionSet)
		End Select
	End Sub

	''' <summary>
	''' A session without a holder is skipped and not marked as sent, so it can still receive the
	''' event on a later poll while the event's bucket is among the newest two.
	''' </summary>
	Private Sub DoAddEventToSessionModelState(ByRef evtItm As DistributedEventQueueItem, ByRef affectedSessionSet As HashSet(Of Guid), sessionGuid As Guid)
		If evtItm.SentToSessionSet.Contains(sessionGuid) Then
			Exit Sub
		End If
		Dim evtStateHolder As DistributedEventStateHolder
		If SessionEventStateLookup.TryGetValue(sessionGuid, evtStateHolder) Then
			' The entry is Nothing until this session's first delivered event; the list is then
			' created and stored back.
			Dim eventList As List(Of DistributedEventRoutingArgs) = DirectCast(evtStateHolder.ModelState.HashTable("DistributedEvent.EventList"), List(Of DistributedEventRoutingArgs))
			If eventList Is Nothing Then
				eventList = New List(Of DistributedEventRoutingArgs)
				evtStateHolder.ModelState.HashTable("DistributedEvent.EventList") = eventList
			End If
			eventList.Add(evtItm.EventArgs)
			evtItm.SentToSessionSet.Add(sessionGuid)
			affectedSessionSet.Add(sessionGuid)
		End If
	End Sub

	Private Sub DoAddEventToCollection(lookupDict As Dictionary(Of Guid, HashSet(Of Guid)), lookupGuid As Guid, evtItm As DistributedEventQueueItem, ByRef affectedSessionSet As HashSet(Of Guid))
		Dim sessionGuidCollection As HashSet(Of Guid)
		If lookupDict.TryGetValue(lookupGuid, sessionGuidCollection) Then
			DoAddEventToCollection(sessionGuidCollection, evtItm, affectedSessionSet)
		End If
	End Sub

	''' <summary>
	''' Iterates a ToList snapshot; on an exception the rest of this collection is skipped for the
	''' pass and logged, and the item stays queued for the next wake.
	''' </summary>
	Private Sub DoAddEventToCollection(sessionGuidCollection As IEnumerable(Of Guid), evtItm As DistributedEventQueueItem, ByRef affectedSessionSet As HashSet(Of Guid))
		Try
			For Each sessionGuid As Guid In sessionGuidCollection.ToList()
				DoAddEventToSessionModelState(evtItm, affectedSessionSet, sessionGuid)
			Next
		Catch ex As Exception
			Unique.Framework.Logging.StandardActions.LogServiceException(ex, "DoAddEventToCollection", EventLogEntryType.Error, "cairs.net", 0, "Failed to add multithreaded event to collection")
		End Try
	End Sub

	Private Sub DoWakeUp(affectedSessionSet As IEnumerable(Of Guid), evtReturnType As DistributedEvents.ReturnType)
		For Each sessionGuid As Guid In affectedSessionSet
			DoWakeUp(sessionGuid, evtReturnType)
		Next
	End Sub

	''' <summary>
	''' Records why the poll ended in ModelState, pulses one waiter on the holder, then drops the
	''' holder so the next WaitForEvent creates a new one.
	''' </summary>
	Private Sub DoWakeUp(sessionGuid As Guid, evtReturnType As DistributedEvents.ReturnType)
		Dim evtStateHolder As DistributedEventStateHolder
		If SessionEventStateLookup.TryGetValue(sessionGuid, evtStateHolder) Then
			evtStateHolder.ModelState.HashTable("DistributedEvent.ReturnType") = evtReturnType
			SyncLock evtStateHolder.LockObject
				Monitor.Pulse(evtStateHolder.LockObject)
			End SyncLock
			DoRemoveSessionEventState(sessionGuid)
		End If
	End Sub

	''' <summary>
	''' Used on shutdown so the consumer leaves Monitor.Wait and sees IsStopConsumer.
	''' </summary>
	Private Sub DoWakeUpConsumer()
		SyncLock m_consumerThreadLockObject
			Monitor.Pulse(m_consumerThreadLockObject)
		End SyncLock
	End Sub
End Class
