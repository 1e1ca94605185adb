Imports Unique.Utilities
Public Class DistributedEventStateHolder
    Public Property ModelState As ModelState
    ''' <summary>
    ''' Get the lock object that can be used for thread synchronization operations on the holder class.
    ''' </summary>
    ''' <returns>The lock object for this message.</returns>
    Public ReadOnly Property LockObject As Object
        Get
            Return m_LockObject
        End Get
    End Property
    ''' <summary>The object that is used for locking the StateHolder class.</summary>
    Private m_LockObject As New Object

    Public Property PollCheckInDateTime As Date = Date.Now
End Class

Public Class DistributedEventQueueItem
    Public Property SentToSessionSet As New HashSet(Of Guid)

    Public Property EventArgs As DistributedEventRoutingArgs
End Class

Public Class ActiveSessionStateItem
    Public Property UserGuid As Guid
    Public Property ProfileGuids As List(Of Guid)

    Public Property LoginDateTime As Date = Date.Now

End Class
