' Carries a sync log GUID and a text value as event data. Both are set once in the constructor and
' exposed only through read-only properties.
Namespace SwitchReportParser
    Public Class ParserUpdateSyncLogRequestedEventArgs
        Inherits EventArgs

        Private m_syncLogGuid As System.Guid
        Private m_text As String

        Public Sub New(ByVal syncLogGuid As System.Guid, ByVal text As String)
            m_syncLogGuid = syncLogGuid
            m_text = text
        End Sub

        Public ReadOnly Property SyncLogGuid() As Guid
            Get
                Return Me.m_syncLogGuid
            End Get
        End Property

        Public ReadOnly Property Text() As String
            Get
                Return Me.m_text
            End Get
        End Property
    End Class

End Namespace
