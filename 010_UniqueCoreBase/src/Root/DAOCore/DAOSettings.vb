Imports Unique.Utilities
Imports System.Configuration

Namespace Root.DAOCore

    ''' <summary>
    ''' These are process-wide settings. Each is read from AppSettings on first use and cached in a
    ''' shared field, and a setter replaces the value for every caller.
    ''' </summary>
    Public Class DAOSettings

        ''' <summary>
        ''' When this is non-empty, the factory ignores any setting name or connection string passed
        ''' to it. It is held by Unique.Meta.Setting.DAOSettings, so the NPoco database uses it too.
        ''' </summary>
        Public Shared Property OverrideConnectionString As String
            Get
                Return Global.Unique.Meta.Setting.DAOSettings.OverrideConnectionString
            End Get
            Set(value As String)
                Global.Unique.Meta.Setting.DAOSettings.OverrideConnectionString = value
            End Set
        End Property


        Private Shared m_commandTimeout As Integer?
        Public Shared Property CommandTimeout As Integer
            Get
                If m_commandTimeout Is Nothing Then
                    Const defaultOnNoConfigTimeoutSeconds As Integer = 300
                    Try
                        ' A missing key, or text that CInt cannot convert, falls back to
                        ' 300 seconds.
                        Dim configured = ConfigurationManager.AppSettings("SQLCommandTimeout")
                        m_commandTimeout = If(configured Is Nothing, defaultOnNoConfigTimeoutSeconds, CInt(configured))
                    Catch ex As System.Exception
                        m_commandTimeout = defaultOnNoConfigTimeoutSeconds
                    End Try
                End If
                Return m_commandTimeout.Value
            End Get
            Set(value As Integer)
                m_commandTimeout = value
            End Set
        End Property

#Region "SQL Extended Timeout"
        Private Shared m_extendedTimeout As Integer?
        Public Shared Property CommandTimeoutExtended As Integer
            Get
                If m_extendedTimeout Is Nothing Then
                    Const mc_defaultSQLExtendedTimeout As Integer = 20000
                    Try
                        ' The same rules apply: a missing key, or text that CInt cannot convert,
                        ' falls back to 20000 seconds.
                        Dim configured = ConfigurationManager.AppSettings("SQLExtendedTimeout")
                        m_extendedTimeout = If(configured Is Nothing, mc_defaultSQLExtendedTimeout, CInt(configured))
                    Catch ex As System.Exception
                        m_extendedTimeout = mc_defaultSQLExtendedTimeout
                    End Try
                End If
                Return m_extendedTimeout.Value
            End Get
            Set(value As Integer)
                m_extendedTimeout = value
            End Set
        End Property
#End Region

        Const mc_lockTimeoutDefault As Integer = -1
        Private Shared m_lockTimeout As Integer?
        ''' <summary>
        ''' Gets or sets the time-out value (in milliseconds) that determines whether a session will time out on a lock. 
        ''' Note: There is no SQL setting for disable; the default value (-1) is used. 
        ''' Returns Nothing if no value is configured.
        '''
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>To change the setting after connecting to SQL Server, use SET 
        ''' LOCK_TIMEOUT.</remarks>
        Public Shared Property LockTimeout As System.Nullable(Of Integer)
            Get
                If m_lockTimeout Is Nothing Then
                    Try
                        ' -1 is passed as the fallback value. If the read throws, Nothing is
                        ' returned without caching, so the next read tries again.
                        m_lockTimeout = CType(ConvHelper.TryInteger(ConfigurationManager.AppSettings("SQLLockTimeout"), mc_lockTimeoutDefault), System.Nullable(Of Integer))
                    Catch ex As System.Exception
                        Return Nothing

                    End Try
                End If
                ' -1 is SQL Server's default lock timeout, so it is reported as Nothing. Assigning
                ' -1 therefore also reads back as Nothing.
                If m_lockTimeout = mc_lockTimeoutDefault Then Return Nothing
                Return m_lockTimeout
            End Get
            Set(value As System.Nullable(Of Integer))
                m_lockTimeout = value
            End Set
        End Property

        Const DefaultConnectionSettingName As String = "LocalSqlServer"
        Private Shared m_SQLConnectionSettingKey As String
        Public Shared Property SQLConnectionSettingKey As String
            Get
                ' A cached value of Nothing or empty forces a re-read, so assigning an empty
                ' string restores the configured key, or "LocalSqlServer" if none is configured.
                If String.IsNullOrEmpty(m_SQLConnectionSettingKey) Then
                    Dim val = ConfigurationManager.AppSettings("CairsAlternateConnectionKey")
                    If String.IsNullOrEmpty(val) Then val = DefaultConnectionSettingName
                    m_SQLConnectionSettingKey = val
                End If
                Return m_SQLConnectionSettingKey
            End Get
            Set(value As String)
                m_SQLConnectionSettingKey = value
            End Set
        End Property
        Private Shared m_PreventDBConnection As Boolean?
        ''' <summary>
        ''' when true, database connections are disabled and exceptions are thrown should code attempt
        ''' to connect to a database.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Property PreventDBConnection As Boolean
            Get
                If m_PreventDBConnection Is Nothing Then
                    ' Cached after the first read. The default is False.
                    m_PreventDBConnection = ConvHelper.TryBoolean(ConfigurationManager.AppSettings("PreventDBConnection"), False)
                End If
                Return m_PreventDBConnection.Value
            End Get
            Set(value As Boolean)
                m_PreventDBConnection = value
            End Set
        End Property

        ''' <summary>
        ''' Call this before touching the database. It throws only when PreventDBConnection is True.
        ''' </summary>
        Public Shared Sub TestPreventDBConnection()
            If Not PreventDBConnection Then Return
            Throw New ApplicationException(
                "Database connections are not allowed in this context. The configuration setting, PreventDBConnection, is True. 
                This error generally occurs when database code is executed from the client.")
        End Sub

        Public Shared Function ResolveConnectionSettingKey(Optional p_databaseConnectionSettingName As String = Nothing) As String

            ' A name of Nothing or empty falls back to the default key.
            If String.IsNullOrEmpty(p_databaseConnectionSettingName) Then
                Return SQLConnectionSettingKey
            Else
                Return p_databaseConnectionSettingName
            End If

        End Function

        ''' <summary>
        ''' Returns the default database connection string 
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDefaultConnectionString() As String
            Dim key = SQLConnectionSettingKey
            ' ConnectionStrings returns Nothing for an unknown key, so a missing entry fails here
            ' with NullReferenceException.
            Return ConfigurationManager.ConnectionStrings(key).ConnectionString
        End Function
    End Class
End Namespace
