' Builds a fresh database named by the LocalSqlServer connection string, creates the sign-in
' tables and the caller's tables in it, and points the in-process client at it as a system
' administrator. The constructor saves the process-wide states it changes, the configuration
' system and the web-service flag. Dispose restores them, clears the connection override and the
' cached privileges, and empties the pools. A 100 ms WinForms timer closes every modal form it
' finds, so a message box the client shows does not block the test.
Imports System.Data.SqlClient
Imports System.Reflection

''' <summary>
''' The test's database (LocalSqlServer) made afresh with the given tables of 016, as the hunt group test makes it, the
''' client working in process on it, signed in as an administrator; a message that the client shows is closed as a user
''' would. Dispose gives the process its settings back.
''' </summary>
Friend NotInheritable Class SignedInTestDatabase
    Implements IDisposable

    Public ReadOnly ConnectionString As String = System.Configuration.ConfigurationManager.ConnectionStrings("LocalSqlServer").ConnectionString
    ''' <summary>
    ''' ConfigurationManager's private static configSystem, read by reflection; its value at
    ''' construction is kept so it can be set back after client calls replace it.
    ''' </summary>
    Private ReadOnly m_configSystem As FieldInfo = GetType(System.Configuration.ConfigurationManager).GetField("configSystem", BindingFlags.Static Or BindingFlags.NonPublic)
    Private ReadOnly m_ownConfiguration As Object = m_configSystem.GetValue(Nothing)
    Private ReadOnly m_useWebService As Boolean
    Private ReadOnly m_closer As New Windows.Forms.Timer With {.Interval = 100}

    Public Sub New(ParamArray tableNames As String())
        ' DROP and CREATE run against master, because a database cannot be dropped through a
        ' connection to itself.
        Dim master As String = New SqlConnectionStringBuilder(ConnectionString) With {.InitialCatalog = "master"}.ConnectionString
        Dim name As String = New SqlConnectionStringBuilder(ConnectionString).InitialCatalog
        ' Pooled connections still open on the test database would make DROP DATABASE fail, so the
        ' pools are cleared first.
        SqlConnection.ClearAllPools()
        Try
            ' Throws SqlException when no such database exists, and that case is ignored.
            Execute(master, "DROP DATABASE [" & name & "]")
        Catch ex As SqlException
            ' Not left over from an earlier run.
        End Try
        Execute(master, "CREATE DATABASE [" & name & "]")
        Dim tables As New DataSet
        Unique.CAIRS.Common.Schema.Utility.TableCreationManagement.CreateAllCAIRSTablesInDataset(tables, Nothing, Nothing)
        ' The twelve sign-in tables come first, then the caller's; for example, ("ArchiveHistory",
        ' "UCE_CallTypes") makes 14 tables.
        For Each table In {"User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath",
                          "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings"}.Concat(tableNames)
            HuntGroupConversionTests.Create(ConnectionString, tables, table)
        Next
        CAIRS.UICore.CoreSettingsManager.Initialize()
        ' Saved before it is turned off, so that Dispose can restore the process's value.
        m_useWebService = Unique.Base.Gateway.Settings.UseWebService
        Unique.CoreBase.Root.DAOCore.DAOSettings.OverrideConnectionString = ConnectionString
        Unique.Base.Gateway.Settings.UseWebService = False
        CAIRS.DisplayMessage.SuppressMessages = True
        ' Loads the system settings through the client. The configuration system is set back right
        ' after, because client calls can replace it, as the other tests here note.
        CAIRS.WinController.TransferControl(New Unique.Utilities.ModelState("Maintenance.GetAllSystemSettings"), Nothing, False)
        m_configSystem.SetValue(Nothing, m_ownConfiguration)
        ' Makes every user row an enabled, authorized system administrator.
        Execute(ConnectionString, "UPDATE User_Main SET New_Unauthorized_User = 0, Is_System_Administrator = 1, Disabled = 0")
        ' Drops the cached privileges so that the next read sees the updated user rows.
        Unique.Utilities.BaseClass.WinMemoryGroup.Instance().Session.RemoveFromCache("PrivilegeSessionKey")
        AddHandler m_closer.Tick, Sub(s, e)
                                      ' ToList copies the forms first, because closing a form
                                      ' changes OpenForms while the loop runs.
                                      For Each f In Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form).Where(Function(x) x.Modal).ToList()
                                          f.Close()
                                      Next
                                  End Sub
        m_closer.Start()
    End Sub

    Public Sub Execute(connection As String, sql As String)
        Using c As New SqlConnection(connection)
            c.Open()
            Call New SqlCommand(sql, c).ExecuteNonQuery()
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The timer goes first so that it closes no form while the settings are restored.
        m_closer.Dispose()
        m_configSystem.SetValue(Nothing, m_ownConfiguration)
        Unique.Utilities.BaseClass.WinMemoryGroup.Instance().Session.RemoveFromCache("PrivilegeSessionKey")
        CAIRS.DisplayMessage.SuppressMessages = False
        Unique.Base.Gateway.Settings.UseWebService = m_useWebService
        Unique.CoreBase.Root.DAOCore.DAOSettings.OverrideConnectionString = Nothing
        ' Clearing the pools leaves no open connection holding the database for the next
        ' constructor's DROP.
        SqlConnection.ClearAllPools()
    End Sub

End Class
