Namespace Monitor
    ''' <summary>
    ''' The state a monitored remote instance reports; a new instance starts as Initializing.
    ''' </summary>
    Public Enum Status
        Initializing
    End Enum
End Namespace
