' Provides static entry points that create DAO managers, command builders and connection managers.
' General managers check DAOSettings.OverrideConnectionString first and build a SQL Server manager
' from it when it is set. Otherwise the setting name is resolved, and an empty name falls back to
' the configured default key. Each call builds a new DAO manager, and the builder, connection
' manager or reader it returns comes from that manager.
Imports Microsoft.Practices.EnterpriseLibrary.Data
Imports System.Data.Common
Imports Unique.Utilities
Imports System.Linq

Namespace Root.DAOCore

    Public Class DAOFactory

        ''' <summary>
        ''' For example, with no override and no name passed, ResolveConnectionSettingKey returns
        ''' SQLConnectionSettingKey. That is the CairsAlternateConnectionKey app setting, or
        ''' LocalSqlServer when that setting is empty.
        ''' </summary>
        Public Shared Function CreateGeneralDAOManager(Optional p_databaseConnectionSettingName As String = Nothing) As IDAOManager
            ' A non-empty override wins over any name passed in and gives a SQL Server manager
            ' instead of a general one.
            If Not String.IsNullOrEmpty(DAOSettings.OverrideConnectionString) Then Return New SqlServerDAOManager(DAOSettings.OverrideConnectionString)
            p_databaseConnectionSettingName = DAOSettings.ResolveConnectionSettingKey(p_databaseConnectionSettingName)
            Return New GeneralDAOManager(p_databaseConnectionSettingName)
        End Function

        Public Shared Function CreateCommandBuilder() As ICommandBuilder
            Dim dao = CreateGeneralDAOManager(Nothing)
            Return dao.CreateCommandBuilder
        End Function

        Public Shared Function CreateCommandBuilder(sqlText As String, ParamArray queryParams As String()) As ICommandBuilder
            Dim dao = CreateGeneralDAOManager(Nothing)
            Dim bld = dao.CreateCommandBuilder
            ' The text and its parameters are appended to the fresh builder, so the builder is
            ' returned with that text already in place.
            bld.Append(sqlText, queryParams)
            Return bld
        End Function

        Public Shared Function CreateGeneralConnectionManager(behavior As ConnectionInitializationBehavior, Optional p_databaseConnectionSettingName As String = Nothing) As IConnectionManager
            Dim dao = CreateGeneralDAOManager(p_databaseConnectionSettingName)
            Return dao.CreateConnectionManager(behavior)
        End Function
        ''' <summary>
        ''' Returns a IConnectionManager
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateGeneralConnectionManager(Optional p_databaseConnectionSettingName As String = Nothing) As IConnectionManager
            Dim dao = CreateGeneralDAOManager(p_databaseConnectionSettingName)

            Return dao.CreateConnectionManager()
        End Function

        ''' <summary>
        ''' Create a connection manager to a data store defined with an existing connection and optional transaction
        ''' </summary>
        ''' <param name="Connection"></param>
        ''' <param name="Transaction"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateGeneralConnectionManager(Connection As DbConnection, Transaction As DbTransaction) As IConnectionManager
            ' The given connection and transaction are handed to a dedicated manager instead of
            ' being resolved from configuration, so the override setting is not consulted here.
            Dim dao As New ExistingDAOManager(Connection, Transaction)
            Return dao.CreateConnectionManager()

        End Function

        ''' <summary>
        ''' Create a manager given a specific SqlServer connection string. 
        ''' Usually used in unit tests or cross database calls.
        ''' </summary>
        ''' <param name="p_sqlServerConnectionString"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateSqlServerDAOManager(p_sqlServerConnectionString As String) As IDAOManager
            ' The override takes precedence even over an explicit connection string, so callers
            ' passing their own string still reach the override database when it is set.
            If Not String.IsNullOrEmpty(DAOSettings.OverrideConnectionString) Then Return New SqlServerDAOManager(DAOSettings.OverrideConnectionString)
            Return New SqlServerDAOManager(p_sqlServerConnectionString)
        End Function

        Public Shared Function CreateSqlServerConnectionManager(p_sqlServerConnectionString As String, behavior As ConnectionInitializationBehavior) As IConnectionManager
            Dim dao = CreateSqlServerDAOManager(p_sqlServerConnectionString)
            Return dao.CreateConnectionManager(behavior)
        End Function

        ''' <summary>
        ''' Create connection manager given a SqlServer connection string. 
        ''' </summary>
        ''' <param name="p_sqlServerConnectionString"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateSqlServerConnectionManager(p_sqlServerConnectionString As String) As IConnectionManager
            Dim dao = CreateSqlServerDAOManager(p_sqlServerConnectionString)
            Return dao.CreateConnectionManager
        End Function

        Public Shared Function ExecuteReader(cmd As DbCommand) As DbDataReader
            ' A new general manager is created for each call, and the reader is executed through
            ' its execution manager.
            Dim dao = CreateGeneralDAOManager(Nothing)
            Return dao.ExecutionManager.ExecuteReader(cmd)
        End Function

    End Class


End Namespace
