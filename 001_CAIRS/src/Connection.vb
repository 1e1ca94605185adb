' Two types live here. The first is an event-args wrapper that reads a named field from either an
' Infragistics grid row or a DataRow. The second is a serializable connection-settings object.
' Each of its property setters stores the value and then raises PropertyChanged with the
' property's name. Two methods derive either a database connection string or a web-service URL
' from the current settings. Subscribers are kept in a non-serialized delegate field, so a
' deserialized instance starts with no listeners.
Imports System.ComponentModel
Imports System.Data.Common

Public Class UniqueUltraGridRowSelectedEventArgs
Inherits EventArgs
    ''' <summary>
    ''' Only one of these two fields is set, depending on which constructor ran; the other stays
    ''' Nothing.
    ''' </summary>
    Private m_row As Infragistics.Win.UltraWinGrid.UltraGridRow
    Private m_dataRow As DataRow 

    Public Sub New (ByVal row As Infragistics.Win.UltraWinGrid.UltraGridRow)
        m_row = row
    End Sub

    Public Sub New (ByVal row As DataRow)
        m_dataRow = row
    End Sub

    ''' <summary>
    ''' This is the default property, so a handler can write e("FieldName"). The grid row wins when
    ''' present; otherwise the value comes from the DataRow.
    ''' </summary>
    Default ReadOnly Property FieldValue (ByVal fieldName As String) As Object
        get
            If Not m_row Is Nothing Then 
                return m_row.Cells.Item(fieldName).Value
            Else
                return m_dataRow.Item(fieldName)
            End If
        End Get
    End Property

End Class

<Serializable> _
Public Class Connection
   Implements INotifyPropertyChanged


    ''' <summary>
    ''' Marked NonSerialized so that serializing the settings does not try to serialize the
    ''' subscribed handlers or the objects they belong to.
    ''' </summary>
    <NonSerialized> _
    Private m_propertyChanged As PropertyChangedEventHandler

    Public Custom Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
        AddHandler(ByVal value As PropertyChangedEventHandler)
            ' Delegate.Combine with a Nothing first argument simply returns the new handler, so
            ' the first subscription needs no special case.
            m_propertyChanged = CType([Delegate].Combine(m_propertyChanged, value), PropertyChangedEventHandler)
        End AddHandler
        RemoveHandler(ByVal value As PropertyChangedEventHandler)
            ' Removing the last handler makes Delegate.Remove return Nothing, which is why
            ' RaiseEvent checks for Nothing before invoking.
            m_propertyChanged = CType([Delegate].Remove(m_propertyChanged, value), PropertyChangedEventHandler)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As PropertyChangedEventArgs)
            If m_propertyChanged IsNot Nothing Then m_propertyChanged.Invoke(sender, e)
        End RaiseEvent
    End Event

    'Notifies that property changes
    Public Sub NotifyPropertyChanged(ByVal info As [String])
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(info))
    End Sub

    ''' <summary>
    ''' Only the name and local flag are set; strings start as Nothing and flags as False until the
    ''' properties are assigned.
    ''' </summary>
    Public Sub New (ByVal [name] As String, ByVal islocal As Boolean )
        m_Name = [name]
        m_isLocalConnection = islocal
        End Sub

        Public Sub New ()
        End Sub
#Region " Get Database Connection String from values "
    Public Function GetDatabaseConnectionString () As String
        Dim retval As String
        ' With integrated security, UserName and Password are ignored. For example, Server "srv"
        ' and DatabaseName "db" give "Data Source=srv;Initial Catalog=db;Integrated
        ' Security=SSPI". Values are inserted verbatim, without quoting.
        If Me.IntegratedSecurity Then
            retval = String.Format ("Data Source={0};Initial Catalog={1};Integrated Security=SSPI", Me.Server, Me.DatabaseName)
        Else
            ' The builder quotes any value that contains separators such as ";" or "=", so a
            ' password with those characters cannot split the string.
            Dim builder As New DbConnectionStringBuilder()
            builder("Data Source") = Me.Server
            builder("Initial Catalog") = Me.DatabaseName
            builder("user") = Me.UserName
            builder("password") = Me.Password
            ' With the sample values and user "u", password "p", this yields the four pairs joined
            ' by semicolons, e.g. "...;user=u;password=p".
            retval = builder.ConnectionString
        End If
        Return retval
    End Function
    Public Function GetWebUrl () As String
        Dim retval As String
        ' Only the scheme depends on SecureConnection; the host comes from DomainName, and the
        ' service path is fixed.
        If Me.SecureConnection Then
            retval = String.Format ("https://{0}/lorvebex/service.asmx", Me.DomainName)
        Else
            retval = String.Format ("http://{0}/lorvebex/service.asmx", Me.DomainName)
        End If
        Return retval
    End Function
#End Region
    Private m_Name As String
    Private m_server As String
    Private m_db As String
    Private m_userName As String
    Private m_password As String
    Private m_integratedSecurity As Boolean
    Private m_isLocalConnection As Boolean
    Private m_domainName As String
    Private m_connectionPath As String
    private m_secureConnection As Boolean
    Private m_BypassSystemProxyServer As Boolean

    ''' <summary>
    ''' Each setter passes its own property name as a literal, so renaming a property requires
    ''' updating the string, or bound listeners will miss the change.
    ''' </summary>
    Public Property [Name]() As String
        Get
            Return m_Name
        End Get
        Set(ByVal Value As String)
            m_Name = Value
            NotifyPropertyChanged("Name")
        End Set
    End Property

    Public Property Server() As String
        Get
            Return m_server
        End Get
        Set(ByVal Value As String)
            m_server = Value
            NotifyPropertyChanged("Server")
        End Set
    End Property


    Public Property DatabaseName() As String
        Get
            Return m_db
        End Get
        Set(ByVal Value As String)
            m_db = Value
            NotifyPropertyChanged("DatabaseName")
        End Set
    End Property


    Public Property UserName() As String
        Get
            Return m_userName
        End Get
        Set(ByVal Value As String)
            m_userName = Value
            NotifyPropertyChanged("UserName")
        End Set
    End Property


    Public Property Password() As String
        Get
            Return m_password
        End Get
        Set(ByVal Value As String)
            m_password = Value
            NotifyPropertyChanged("Password")
        End Set
    End Property



    Public Property IntegratedSecurity() As Boolean
        Get
            Return m_integratedSecurity
        End Get
        Set(ByVal Value As Boolean)
            m_integratedSecurity = Value
            NotifyPropertyChanged("IntegratedSecurity")
        End Set
    End Property


    Public Property IsLocalConnection() As Boolean
        Get
            Return m_isLocalConnection
        End Get
        Set(ByVal Value As Boolean)
            m_isLocalConnection = Value
            NotifyPropertyChanged("IsLocalConnection")
        End Set
    End Property


    Public Property DomainName() As String
        Get
            Return m_domainName
        End Get
        Set(ByVal Value As String)
            m_domainName = Value
            NotifyPropertyChanged("DomainName")
        End Set
    End Property

    ''' <summary>
    ''' Neither ConnectionPath nor IsLocalConnection is read by the two derivation methods; they are
    ''' only stored and notified.
    ''' </summary>
    Public Property ConnectionPath() As String
        Get
            Return m_connectionPath
        End Get
        Set(ByVal Value As String)
            m_connectionPath = Value
            NotifyPropertyChanged("ConnectionPath")
        End Set
    End Property
    Public Property SecureConnection() As Boolean
        Get
            Return m_secureConnection
        End Get
        Set (ByVal value As Boolean)
            m_secureConnection = Value
            NotifyPropertyChanged("SecureConnection")
        End Set
    End Property

    ''' <summary>
    ''' This flag is not read anywhere in this class; it is only stored and raises a change
    ''' notification.
    ''' </summary>
    Public Property BypassSystemProxyServer() As Boolean
        Get
            Return m_BypassSystemProxyServer
        End Get
        Set(ByVal Value As Boolean)
            m_BypassSystemProxyServer = Value
            NotifyPropertyChanged("BypassSystemProxyServer")
        End Set
    End Property
End Class
