''' <summary>
''' Shows a file in an embedded web browser, going to it again each time FilePath is set.
''' </summary>
Public Class FrmBillOverlayPreview

    Private m_FilePath As String

    Public Sub New()
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call. 
    End Sub

    Public Property FilePath As String
        Get
            Return m_FilePath
        End Get
        Set(ByVal value As String)
            m_FilePath = value
            If WebBrowser1 Is Nothing Then WebBrowser1 = New WebBrowser
            WebBrowser1.Navigate(m_FilePath)
        End Set
    End Property

End Class
