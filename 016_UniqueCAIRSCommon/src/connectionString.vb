''' <summary>
''' Holds connection settings, filled either from separate arguments or by parsing a string, and
''' writes them back out as a string. Parsing splits on semicolons, matches each piece by substring
''' against the key constants and keeps the text after a single equals sign; a piece with two, such
''' as Password=a=b, yields an empty value. BuildConnectionString needs a server and a database,
''' then adds either Integrated Security=SSPI or a User and a Password. It throws the nested
''' exceptions when a needed value is empty or Nothing, and keeps the result for bb. The parsing
''' constructor throws on an empty or Nothing string.
''' </summary>
Public Class ConnectionString
    Private m_connectionString As String
    Public Sub New(ByVal server As String, ByVal database As String, ByVal user As String, ByVal password As String, ByVal useIntegratedSecurity As Boolean)
        m_Server = server
        m_database = database
        m_username = user
        m_password = password
        m_UseIntegratedSecurity = useIntegratedSecurity
    End Sub

    Public Sub New(ByVal connectionString As String)
        m_connectionString = connectionString
        If Not String.IsNullOrEmpty(m_connectionString) Then
            ParseConnectionString()
        Else
            Throw New Exception("Connection string cannot be blank.  Please provide a connection string.")
        End If
    End Sub

    ' Constants for the Connection String
    Private Const C_SERVER As String = "Data Source="
    Private Const C_DATABASE As String = "Initial Catalog="
    Private Const C_USER As String = "User="
    Private Const C_PASSWORD As String = "Password="
    Private Const C_INTEGRATED_SECURITY As String = "Integrated Security=SSPI"
    Private Const SEMI_COLON As String = ";"

    Private Sub ParseConnectionString()
        Dim splitString() As String = m_connectionString.Split(";"c)

        For Each element As String In splitString
            If element.Contains(C_SERVER) Then
                m_Server = GetValueSideOfElement(element)
            End If
            If element.Contains(C_DATABASE) Then
                m_database = GetValueSideOfElement(element)
            End If
            If element.Contains(C_USER) Then
                m_username = GetValueSideOfElement(element)
            End If
            If element.Contains(C_PASSWORD) Then
                m_password = GetValueSideOfElement(element)
            End If
            If element.Contains(C_INTEGRATED_SECURITY) Then
                m_UseIntegratedSecurity = True
                m_integrated = element
            End If
        Next
    End Sub

    Private Function GetValueSideOfElement(ByVal elementToSplit As String) As String
        Dim splitString() As String = elementToSplit.Split("="c)
        If splitString.Length = 2 Then
            Return splitString(1)
        Else
            Return ""
        End If
    End Function

    Private m_conString As String

    Public ReadOnly Property bb() As String
        Get
            Return m_conString
        End Get
    End Property

    Private m_Server As String
    Public Property Server() As String
        Get
            Return m_Server
        End Get
        Set(ByVal value As String)
            m_Server = value
        End Set
    End Property

    Private m_database As String
    Public Property Database() As String
        Get
            Return m_database
        End Get
        Set(ByVal value As String)
            m_database = value
        End Set
    End Property

    Private m_username As String
    Public Property UserName() As String
        Get
            Return m_username
        End Get
        Set(ByVal value As String)
            m_username = value
        End Set
    End Property

    Private m_password As String
    Public Property Password() As String
        Get
            Return m_password
        End Get
        Set(ByVal value As String)
            m_password = value
        End Set
    End Property

    Private m_integrated As String
    Public Property InegratedSecurity() As String
        Get
            Return m_integrated
        End Get
        Set(ByVal value As String)
            m_integrated = value
        End Set
    End Property

    Private m_UseIntegratedSecurity As Boolean = False
    Public Property UseIntegratedSecurity() As Boolean
        Get
            Return m_UseIntegratedSecurity
        End Get
        Set(ByVal value As Boolean)
            m_UseIntegratedSecurity = value
        End Set
    End Property

    Public Function BuildConnectionString() As String

        If m_Server <> "" Then
            m_conString = C_SERVER & m_Server & SEMI_COLON
        Else
            m_conString = ""
            Throw New ServerRequiredException
        End If

        If m_database <> "" Then
            m_conString &= C_DATABASE & m_database & SEMI_COLON
        Else
            m_conString = ""
            Throw New DatabaseRequiredException
        End If

        If Me.UseIntegratedSecurity Then
            m_conString &= C_INTEGRATED_SECURITY & SEMI_COLON
        Else
            If m_username <> "" Then
                m_conString &= C_USER & m_username & SEMI_COLON
            Else
                Throw New UserRequiredException
            End If
            If m_password <> "" Then
                m_conString &= C_PASSWORD & m_password & SEMI_COLON
            Else
                Throw New PasswordRequiredException
            End If
        End If

        Return m_conString
    End Function

#Region "Custom Exceptions"

#Region "Server Required Exception"
    Public Class ServerRequiredException
        Inherits Exception
        Public Sub New()
            MyBase.New("Server is a required property of the connection string.")
        End Sub
    End Class
#End Region 'Server Required Exception

#Region "Database Required Exception"
    Public Class DatabaseRequiredException
        Inherits Exception
        Public Sub New()
            MyBase.New("Database is a required property of the connection string.")
        End Sub
    End Class
#End Region 'Database Required Exception

#Region "User Required Exception"
    Public Class UserRequiredException
        Inherits Exception
        Public Sub New()
            MyBase.New("The connection string cannot use Inegrated Security without a User.  A User is required.")
        End Sub
    End Class
#End Region 'User Required Exception

#Region "Password Required Exception"
    Public Class PasswordRequiredException
        Inherits Exception
        Public Sub New()
            MyBase.New("The connection string cannot use Inegrated Security without a Password.  A Password is required.")
        End Sub
    End Class
#End Region 'Password Required Exception

#End Region

End Class
