Namespace SysSettings.SubscriberPortal

    ''' <summary>
    ''' Which organizations the subscriber portal lists for a subscriber, measured from the level of
    ''' the subscriber's own organization: none (no level limit), the levels above and below, the
    ''' levels above, the same level, or the root organizations only.
    ''' </summary>
    Public Enum OrgDataDirection
        None = 0
        UpAndDown = 1
        Up = 2
        Down = 3
        Root = 4
    End Enum

End Namespace
