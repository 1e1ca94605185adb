''' <summary>
''' Keeps one shared Guid that every caller in the process reads and overwrites.
''' </summary>
Public Class UI_Helper
    Private Shared m_detailGUID As Guid
    Public Shared Property DetailGUID() As Guid
        Get
            Return m_detailGUID
        End Get
        Set(ByVal value As Guid)
            m_detailGUID = value
        End Set
    End Property
End Class
