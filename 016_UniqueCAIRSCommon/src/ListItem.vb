''' <summary>
''' Serializable key and value pair with an optional checked flag, each held as Object. ToString
''' returns the value's text, so a list control shows the value while the key stays available for
''' lookup. Value must not be Nothing when ToString is called.
''' </summary>
<Serializable()> _
Public Class ListItem

    Private m_key As Object
    Private m_value As Object
    Private m_isChecked As Object


    ''' <summary>
    ''' This overload leaves isChecked as Nothing.
    ''' </summary>
    Public Sub New(ByVal key As Object, ByVal value As Object)
        MyBase.New()
        m_key = key
        m_value = value
    End Sub

    Public Sub New(ByVal key As Object, ByVal value As Object, ByVal isChecked As Object)
        MyBase.New()
        m_key = key
        m_value = value
        m_isChecked = isChecked
    End Sub
    Public Property Key() As Object
        Get
            Return m_key
        End Get
        Set(ByVal Value As Object)
            m_key = Value
        End Set
    End Property
    Public Property Value() As Object
        Get
            Return m_value
        End Get
        Set(ByVal Value As Object)
            m_value = Value
        End Set
    End Property
    Public Property isChecked() As Object
        Get
            Return m_isChecked
        End Get
        Set(ByVal Value As Object)
            m_isChecked = Value
        End Set
    End Property

    Public Overrides Function ToString() As String
        Return Me.Value.ToString
    End Function
End Class
