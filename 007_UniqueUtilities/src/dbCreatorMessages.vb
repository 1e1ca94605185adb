''' <summary>
''' Shared, process-wide slots for a run's progress: start and end times, a ShowTime flag starting
''' False, a record count starting at zero, and free-text duration and general messages. Nothing
''' here computes values; callers set and read them, and all see the same state.
''' </summary>
Public Class dbCreatorMessages
    Private Shared m_PropsProcessed As Integer = 0
    Public Shared Property StartTime As Date
    Public Shared Property EndTime As Date
    Public Shared Property ShowTime As Boolean = False
    Public Shared Property NumberOfRecordsProcessed() As Integer
        Get
            Return m_PropsProcessed
        End Get
        Set(ByVal value As Integer)
            m_PropsProcessed = value
        End Set
    End Property
    Private Shared m_timeItTook As String
    Public Shared Property TimeItTook() As String
        Get
            Return m_timeItTook
        End Get
        Set(ByVal value As String)
            m_timeItTook = value
        End Set
    End Property
    Private Shared m_generalMsg As String
    Public Shared Property GeneralMessage() As String
        Get
            Return m_generalMsg
        End Get
        Set(ByVal value As String)
            m_generalMsg = value
        End Set
    End Property

End Class
