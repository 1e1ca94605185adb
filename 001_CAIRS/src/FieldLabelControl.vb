''' <summary>
''' Pairs a caption label with a text box and a key string, so one constructor call can build a
''' labelled input field and callers can read back its text and key trimmed.
''' </summary>
Public Class FieldLabelControl
    Private m_key As String


    Public Sub New()
        InitializeComponent()
    End Sub
    Public Sub New(ByVal lblText As String, ByVal textBoxKey As String, Optional ByVal textBoxValue As String = "", Optional ByVal textboxMaxLength As Integer = Nothing)
        InitializeComponent()
        LabelText = lblText
        ' Stored untrimmed here, but TextKey trims it on every read.
        m_key = textBoxKey
        TextValue = textBoxValue
        ' Omitting the length passes Nothing, which is 0 for an Integer, so the setter replaces it
        ' with 32767.
        TextMaxLength = textboxMaxLength
    End Sub


    Public Property LabelText() As String
        Get
            Return lbl.Text
        End Get
        Set(ByVal value As String)
            lbl.Text = value
        End Set
    End Property
    Public Property TextValue() As String
        Get
            Return Trim(txt.Text)
        End Get
        Set(ByVal value As String)
            txt.Text = Trim(value)
        End Set
    End Property
    Public Property TextMaxLength() As Integer
        Get
            Return txt.MaxLength
        End Get
        Set(ByVal value As Integer)
            ' A zero or negative length falls back to Short.MaxValue (32767); for example, the
            ' constructor's default of 0 ends up as 32767.
            If value < 1 Then
                value = Short.MaxValue
            End If
            txt.MaxLength = value
        End Set
    End Property
    Public Property TextKey() As String
        Get
            Return Trim(m_key)
        End Get
        Set(ByVal value As String)
            m_key = Trim(value)
        End Set
    End Property

End Class
