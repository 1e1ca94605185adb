' Shows a preview of the web URL built by a Connection and refreshes it when that connection
' reports a DomainName or SecureConnection change. The WithEvents field wires
' HandleConnectionChange to whichever Connection is assigned, and Unload detaches it before
' clearing the reference.
Imports System.ComponentModel
Public Class UrlPreviewControl
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Assigning this field, through the constructor or the property, moves the PropertyChanged
    ''' handler to the new object.
    ''' </summary>
    Private WithEvents _connection As Connection

    Public Sub New(ByVal connection As Connection)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        _connection = connection
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Property Connection() As Connection
        Get
            Return _connection
        End Get
        Set(ByVal Value As Connection)
            _connection = Value
        End Set
    End Property

    Public Sub Unload()
        If Not Me.Connection Is Nothing Then
            RemoveHandler Me.Connection.PropertyChanged, AddressOf HandleConnectionChange
        End If
        Me.Connection = Nothing
    End Sub

    Private Sub HandleConnectionChange(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Handles _connection.PropertyChanged
        ' Only these two property names refresh the preview; any other change leaves the text as
        ' it is.
        If e.PropertyName = "DomainName" Or e.PropertyName = "SecureConnection" Then
            UpdatePreviewBox()
        End If

    End Sub

    Private Sub UpdatePreviewBox()
        ' With no connection, the previous preview text stays in the box.
        If Not Me.Connection Is Nothing Then
            txtUrlPreview.Text = Me.Connection.GetWebUrl
        End If
    End Sub

End Class
