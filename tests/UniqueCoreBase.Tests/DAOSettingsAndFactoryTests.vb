' Checks how DAOSettings and DAOFactory choose a connection. An empty setting name resolves to
' LocalSqlServer, and an assigned SQLConnectionSettingKey replaces that default. A named setting
' picks its own database, and an override connection string makes every factory call return a
' SqlServerDAOManager for it. Because these settings are shared statics, the constructor and
' Dispose reset them around every test. Further tests check that a caller's connection is used as
' given and that PreventDBConnection stops command building.
Imports System.Data.SqlClient
Imports Unique.CoreBase.Root.DAOCore

Public Class DAOSettingsAndFactoryTests
    Implements IDisposable

    Private Const OverrideConnection As String = "Data Source=127.0.0.1,14330;Initial Catalog=CairsOverride;User ID=sa;Password=x"

    Public Sub New()
        ' xUnit creates a new instance for each test, so clearing the statics here starts every
        ' test from the default settings.
        DAOSettings.OverrideConnectionString = Nothing
        DAOSettings.SQLConnectionSettingKey = Nothing
    End Sub

    ''' <summary>
    ''' Clearing again on the way out keeps an override set by a failing test from reaching tests in
    ''' other classes.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        DAOSettings.OverrideConnectionString = Nothing
        DAOSettings.SQLConnectionSettingKey = Nothing
    End Sub

    <Fact>
    Public Sub EmptyNameResolvesToTheDefaultKey()
        Assert.Equal("LocalSqlServer", DAOSettings.ResolveConnectionSettingKey(Nothing))
        Assert.Equal("LocalSqlServer", DAOSettings.ResolveConnectionSettingKey(String.Empty))
        Assert.Equal("ArchiveDb", DAOSettings.ResolveConnectionSettingKey("ArchiveDb"))
    End Sub

    <Fact>
    Public Sub AssignedKeyWinsAndEmptyRestoresTheDefault()
        DAOSettings.SQLConnectionSettingKey = "ArchiveDb"
        Assert.Equal("ArchiveDb", DAOSettings.ResolveConnectionSettingKey(Nothing))
        ' With no name given, the assigned ArchiveDb key decides the connection, whose database is
        ' CairsArchive.
        Assert.Equal("CairsArchive", DAOFactory.CreateGeneralDAOManager().DatabaseName)

        ' An empty key is not kept as is: reading the property back gives the default name again.
        DAOSettings.SQLConnectionSettingKey = String.Empty
        Assert.Equal("LocalSqlServer", DAOSettings.SQLConnectionSettingKey)
    End Sub

    <Fact>
    Public Sub GeneralManagerUsesTheNamedConnectionSetting()
        Dim dao = DAOFactory.CreateGeneralDAOManager("ArchiveDb")

        Assert.Equal("GeneralDAOManager", dao.GetType().Name)
        Assert.Equal("CairsArchive", dao.DatabaseName)
        ' Nothing falls back to the default key, whose database is CairsDefault, unlike the named
        ' ArchiveDb setting.
        Assert.Equal("CairsDefault", DAOFactory.CreateGeneralDAOManager(Nothing).DatabaseName)
    End Sub

    <Fact>
    Public Sub UnknownConnectionSettingThrows()
        Assert.Throws(Of System.Configuration.ConfigurationErrorsException)(Sub() DAOFactory.CreateGeneralDAOManager("NoSuchSetting"))
    End Sub

    <Fact>
    Public Sub OverrideConnectionStringYieldsSqlServerManagerForEveryRequest()
        DAOSettings.OverrideConnectionString = OverrideConnection

        Dim general = DAOFactory.CreateGeneralDAOManager("ArchiveDb")
        ' Even an explicit connection string is set aside while the override is in force, so both
        ' managers report CairsOverride.
        Dim sqlServer = DAOFactory.CreateSqlServerDAOManager("Data Source=elsewhere;Initial Catalog=Other")

        Assert.Equal("SqlServerDAOManager", general.GetType().Name)
        Assert.Equal("CairsOverride", general.DatabaseName)
        Assert.Equal("CairsOverride", sqlServer.DatabaseName)
    End Sub

    <Fact>
    Public Sub ExistingConnectionIsUsedAndLeftOpenToItsOwner()
        Using cnx As New SqlConnection(OverrideConnection)
            Using mgr = DAOFactory.CreateGeneralConnectionManager(cnx, Nothing)
                Assert.Same(cnx, mgr.Connection)
                Assert.Null(mgr.Transaction)
                Assert.Equal("ExistingDAOManager", mgr.DAO.GetType().Name)
                Dim bld = mgr.CreateCommandBuilder()
                bld.AddRawSQLText("SELECT 1")
                Using cmd = bld.BuildDbCommand(True)
                    Assert.Same(cnx, cmd.Connection)
                End Using
            End Using
            ' The manager did not leave the caller's connection open or alter it: after disposal
            ' it is still closed with its original connection string.
            Assert.Equal(ConnectionState.Closed, cnx.State)
            Assert.Equal(OverrideConnection, cnx.ConnectionString)
        End Using
    End Sub

    <Fact>
    Public Sub PreventDBConnectionStopsCommandBuilding()
        ' PreventDBConnection is not reset by the constructor or Dispose, so the Finally block has
        ' to put it back for later tests.
        DAOSettings.PreventDBConnection = True
        Try
            Dim bld = DAOFactory.CreateSqlServerDAOManager(OverrideConnection).CreateCommandBuilder()
            bld.AddRawSQLText("SELECT 1")
            ' The refusal comes from BuildDbCommand itself, so merely building a command fails
            ' while the flag is set.
            Assert.Throws(Of ApplicationException)(Sub() bld.BuildDbCommand(True))
        Finally
            DAOSettings.PreventDBConnection = False
        End Try
    End Sub

End Class
