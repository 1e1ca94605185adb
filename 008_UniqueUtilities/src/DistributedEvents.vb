' Carries notifications between parts of the program as ordinary .NET events, and supplies the
' serializable argument types they travel with plus case-insensitive equality comparers. A sender
' fills a DistributedEventRoutingArgs with an event kind, an optional target Guid, a sender and
' EventArgs. DoRaiseEvent on a DistributedEvents instance turns that into the matching public
' event. Only subscribers of that same instance receive it.
Imports System
Imports System.Collections.Generic
Imports System.ComponentModel


Public Class DistributedEvents

    ''' <summary>
    ''' Each member selects the event of the same name in DoRaiseEvent. Its integer value is what
    ''' travels in DistributedEventRoutingArgs.EventType, so reordering members changes the meaning
    ''' of values already stored or sent.
    ''' </summary>
    Public Enum EventType

        SessionNotificationEvent
        UserNotificationEvent
        ProfileNotificationEvent
        AdminNotificationEvent
        SessionBroadcastEvent
        UserBroadcastEvent
        SystemBroadcastEvent

    End Enum

    ''' <summary>
    ''' EventResponse through ShutDown take 0 to 3 implicitly, and the explicit 4 and 5 continue
    ''' that run. A member inserted above Nothing_Found would also get 4 and be indistinguishable
    ''' from it.
    ''' </summary>
    Public Enum ReturnType

        EventResponse
        HealthCheck
        SessionLogout
        ShutDown
        ' The long poll's answers that keep the client polling (DistributedEvents of the client).
        Nothing_Found = 4
        Events_Found_Send_To_Client = 5

    End Enum

    ''' <summary>
    ''' Created once when the class is first used. Because New is public, other instances can exist,
    ''' each with its own handler lists, and a handler attached to one never hears events raised
    ''' through another.
    ''' </summary>
    Private Shared m_sharedInstance As New DistributedEvents

    Public Sub New()
    End Sub
    Public Shared ReadOnly Property ServerSideSharedInstance() As DistributedEvents
        Get
            Return m_sharedInstance
        End Get
    End Property

    ''' <summary>
    ''' The five events with a Guid receive GuidArg as the id of the session, user or profile meant.
    ''' The admin and system events have no target.
    ''' </summary>
    Public Event SessionNotificationEvent(ByVal sessionID As Guid, ByVal sender As Object, ByVal e As EventArgs)
    Public Event UserNotificationEvent(ByVal userGuid As Guid, ByVal sender As Object, ByVal e As EventArgs)
    Public Event ProfileNotificationEvent(ByVal profileGuid As Guid, ByVal sender As Object, ByVal e As EventArgs)
    Public Event AdminNotificationEvent(ByVal sender As Object, ByVal e As EventArgs)
    Public Event SessionBroadcastEvent(ByVal sessionID As Guid, ByVal sender As Object, ByVal e As EventArgs)
    Public Event UserBroadcastEvent(ByVal userGuid As Guid, ByVal sender As Object, ByVal e As EventArgs)
    Public Event SystemBroadcastEvent(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' Handlers run synchronously on the calling thread, and an exception from a handler propagates
    ''' here and skips the handlers after it. An EventType outside the seven members matches no Case
    ''' and raises nothing, and GuidArg is ignored for the admin and system kinds.
    ''' </summary>
    Public Sub DoRaiseEvent(ByVal distEvtArgs As DistributedEventRoutingArgs)

        Select Case distEvtArgs.EventType

            Case EventType.SessionNotificationEvent

                Me.OnSessionNotificationEvent(distEvtArgs.GuidArg, distEvtArgs.sender, distEvtArgs.e)

            Case EventType.UserNotificationEvent

                Me.OnUserNotificationEvent(distEvtArgs.GuidArg, distEvtArgs.sender, distEvtArgs.e)

            Case EventType.SystemBroadcastEvent

                Me.OnSystemBroadcastEvent(distEvtArgs.sender, distEvtArgs.e)

            Case EventType.UserBroadcastEvent

                Me.OnUserBroadcastEvent(distEvtArgs.GuidArg, distEvtArgs.sender, distEvtArgs.e)

            Case EventType.AdminNotificationEvent

                Me.OnAdminNotificationEvent(distEvtArgs.sender, distEvtArgs.e)

            Case EventType.ProfileNotificationEvent

                Me.OnProfileNotificationEvent(distEvtArgs.GuidArg, distEvtArgs.sender, distEvtArgs.e)

            Case EventType.SessionBroadcastEvent

                Me.OnSessionBroadcastEvent(distEvtArgs.GuidArg, distEvtArgs.sender, distEvtArgs.e)

        End Select

    End Sub

    ''' <summary>
    ''' Public, so code can raise an event directly without building routing args; RaiseEvent does
    ''' nothing when no handler is attached.
    ''' </summary>
    Public Sub OnSessionNotificationEvent(ByVal sessionID As Guid, ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent SessionNotificationEvent(sessionID, sender, e)
    End Sub
    Public Sub OnUserNotificationEvent(ByVal userGuid As Guid, ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent UserNotificationEvent(userGuid, sender, e)
    End Sub
    Public Sub OnProfileNotificationEvent(ByVal profileGuid As Guid, ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent ProfileNotificationEvent(profileGuid, sender, e)
    End Sub
    Public Sub OnAdminNotificationEvent(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent AdminNotificationEvent(sender, e)
    End Sub
    Public Sub OnSessionBroadcastEvent(ByVal sessionID As Guid, ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent SessionBroadcastEvent(sessionID, sender, e)
    End Sub
    Public Sub OnSystemBroadcastEvent(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent SystemBroadcastEvent(sender, e)
    End Sub
    Public Sub OnUserBroadcastEvent(ByVal userGuid As Guid, ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent UserBroadcastEvent(userGuid, sender, e)
    End Sub

End Class

''' <summary>
''' Arguments used to route a distributed event
''' </summary>
<Serializable()> Public Class DistributedEventRoutingArgs

    Public Property EventType() As DistributedEvents.EventType

    Public Property sender() As Object

    ''' <summary>
    ''' A public field rather than a property. When the object is serialized, sender and e go with
    ''' it, so a non-serializable sender or EventArgs subclass makes serialization fail.
    ''' </summary>
    Public e As EventArgs

    ''' <summary>
    ''' Left at Guid.Empty when unset; it is read for five of the seven event kinds.
    ''' </summary>
    Public Property GuidArg() As Guid

    Public Property EventDateTime() As Date

    Public Sub New()

        ' Stamped with the local time of construction, not of raising; DoRaiseEvent does not read
        ' it.
        Me.EventDateTime = Date.Now()

    End Sub

End Class
#Region " NotificationEventArgs "
''' <summary>
''' General Notification EventArgs
''' </summary>
<Serializable()> Public Class NotificationEventArgs
    Inherits EventArgs
    Public Property Message() As String
End Class
<Serializable()> Public Class RecordNotificationEventArgs
    Inherits EventArgs

    Public Property ActionKey() As String
    Public Property Guid() As System.Guid
    Public Property UserName() As String
    Public Property UserFullName() As String
    Public Property TimeStamp() As DateTime

End Class
<Serializable()> Public Class ExceptionNotificationEventArgs
    Inherits EventArgs

    Public Property ActionKey() As String
    Public Property Exception() As System.Exception
    Public Property Tag() As Object

End Class
<Serializable()> Public Class RecordOpenEventArgs
    Inherits EventArgs
    Public Property RecordGuid() As Guid
    Public Property RecordType() As GlobalSearch.SearchCategoryDefinition.CategoryKey
End Class

#End Region

#Region "  Case Insensitive Comparer  "
<Serializable()> Public Class ColInsensitiveComp
    Implements IEqualityComparer
    Private _comp As New CaseInsensitiveComparer(Globalization.CultureInfo.InvariantCulture)

    Public Function Equals(ByVal x As Object, ByVal y As Object) As Boolean Implements System.Collections.IEqualityComparer.Equals
        If _comp.Compare(x, y) = 0 Then
            Return True
        End If
        Return False
    End Function
    Public Function GetHashCode(ByVal obj As Object) As Integer Implements System.Collections.IEqualityComparer.GetHashCode
        If obj IsNot Nothing Then
            ' Lower-cased invariantly so that values equal under Equals hash alike: "Key" and
            ' "KEY" both hash as "key". Nothing hashes to -1, and Equals treats two Nothings as
            ' equal, which keeps the two methods consistent.
            Return obj.ToString().ToLowerInvariant().GetHashCode()
        End If
        Return -1
    End Function

End Class
''' <summary>
''' Applies the same rules as the non-generic comparer, for typed collections; hashing goes through
''' each value's ToString.
''' </summary>
<Serializable()> Public Class ColInsensitiveComp(Of T)
    Implements IEqualityComparer(Of T)
    Private _comp As New CaseInsensitiveComparer(Globalization.CultureInfo.InvariantCulture)

    Public Function Equals(ByVal x As T, ByVal y As T) As Boolean Implements System.Collections.Generic.IEqualityComparer(Of T).Equals
        If _comp.Compare(x, y) = 0 Then
            Return True
        End If
        Return False
    End Function
    Public Function GetHashCode(ByVal obj As T) As Integer Implements System.Collections.Generic.IEqualityComparer(Of T).GetHashCode
        If obj IsNot Nothing Then
            Return obj.ToString().ToLowerInvariant().GetHashCode()
        End If
        Return -1
    End Function

End Class
#End Region
