''' <summary>
''' Plain address record with no validation. Every string may be Nothing, and ID stays Guid.Empty
''' until assigned.
''' </summary>
Public Class Address

    ''' <summary>
    ''' Backing field for ID; the class never produces an ID of its own, so any two unassigned
    ''' instances report the same value.
    ''' </summary>
    Private m_id As Guid
    Private m_address As String
    Private m_street As String
    Private m_city As String
    Private m_state_province As String
    Private m_zip_postal As String
    Private m_country As String

    Public Property ID() As Guid
         Get
             Return m_id
         End Get
         Set(value As Guid)
             ' The value is stored unconditionally and no change notification is raised, so
             ' nothing watching an Address learns that a property changed.
             m_id = value
         End Set
     End Property

    ''' <summary>
    ''' AddressName reads and writes m_address, a field kept separate from m_street.
    ''' </summary>
    Public Property AddressName() As String
        Get
            Return m_address
        End Get
        Set(value As String)
            m_address = value
        End Set
    End Property

    Public Property Street() As String
        Get
            ' Strings are immutable, so returning the stored reference lets callers read the value
            ' but never alter it in place.
            Return m_street
        End Get
        Set(value As String)
            m_street = value
        End Set
    End Property

    Public Property City() As String
        Get
            Return m_city
        End Get
        Set(value As String)
            m_city = value
        End Set
    End Property

    Public Property State_Province() As String
        Get
            Return m_state_province
        End Get
        Set(value As String)
            m_state_province = value
        End Set
    End Property

    Public Property Zip_Postal() As String
        Get
            ' Kept as text, so a code such as "02134" keeps its leading zero, and postal codes
            ' with letters fit the same field.
            Return m_zip_postal
        End Get
        Set(value As String)
            m_zip_postal = value
        End Set
    End Property

    Public Property Country() As String
        Get
            Return m_country
        End Get
        Set(value As String)
            m_country = value
        End Set
    End Property

End Class
