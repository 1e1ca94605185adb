Imports System.Data.SqlClient
Imports System.Reflection

''' <summary>
''' A record window (FrmGenericEditMain with its details form) releases the record's lock when it closes, so that
''' the record opened again in the same session shows no "Record In Use".
''' </summary>
Public Class RecordLockReleaseTests

    Private Shared Function Execute(connection As String, sql As String) As Object
        Using c As New SqlConnection(connection)
            c.Open()
            Return New SqlCommand(sql, c).ExecuteScalar()
        End Using
    End Function

    ''' <summary>
    ''' Runs in an application domain of its own: the facade's SOAP client turns the domain's configuration to the
    ''' machine's under Mono, which the start's test (StartupManagerTests) must not meet.
    ''' </summary>
    Public Class RecordWindow
        Inherits MarshalByRefObject

        ''' <summary>The test's database (LocalSqlServer), which the data layer's helper reads from the domain's configuration.</summary>
        Public Function ConnectionString() As String
            Return System.Configuration.ConfigurationManager.ConnectionStrings("LocalSqlServer").ConnectionString
        End Function

        ''' <summary>Shows a record window whose details hold the record as the select locked it, and closes the window.</summary>
        Public Sub OpenAndClose(cs As String, recordGuid As Guid)
            CAIRS.UICore.CoreSettingsManager.Initialize()
            ' The data layer's helper (DAOHelper) reads LocalSqlServer from the configuration, which turns to the
            ' machine's once the facade made its SOAP client: the domain keeps its own.
            Dim configSystem As FieldInfo = GetType(System.Configuration.ConfigurationManager).GetField("configSystem", BindingFlags.Static Or BindingFlags.NonPublic)
            Dim ownConfiguration As Object = configSystem.GetValue(Nothing)
            CAIRS.WinController.DebugMode = False
            configSystem.SetValue(Nothing, ownConfiguration)
            Unique.CoreBase.Root.DAOCore.DAOSettings.OverrideConnectionString = cs
            Unique.Base.Gateway.Settings.UseWebService = False
            CAIRS.DisplayMessage.SuppressMessages = True
            Dim main As New CAIRS.FrmGenericEditMain(Nothing, "Site.INSERTBEGIN", "Site.INSERT", "Site.SELECT", "Site.UPDATE", Nothing, Nothing)
            Dim details = DirectCast(GetType(CAIRS.FrmGenericEditMain).GetMethod("EnsureDetailsForm", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(main, Nothing), CAIRS.FrmGenericEditDetails)
            ' The model state as Site.SELECT hands it back once DAOBase.LockRecord took the lock.
            Dim selected As New Unique.Utilities.ModelState("Site.SELECT")
            selected.HashTable("GUID") = recordGuid
            selected.HashTable("RecordLocking_UseRecordLocking") = True
            selected.HashTable("RecordLocking_IsLockedByAnotherUser") = False
            GetType(CAIRS.FrmGenericEditDetails).GetProperty("ModelState", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(details, selected)
            main.Show()
            details.Show()
            main.Close()
        End Sub
    End Class

    <Fact>
    Public Sub ClosingTheWindowReleasesTheLockItsRecordTook()
        Dim domain As AppDomain = AppDomain.CreateDomain("Record window", Nothing, AppDomain.CurrentDomain.SetupInformation)
        Dim window = DirectCast(domain.CreateInstanceAndUnwrap(GetType(RecordWindow).Assembly.FullName, GetType(RecordWindow).FullName), RecordWindow)
        Dim cs As String = window.ConnectionString()
        Dim master As String = New SqlConnectionStringBuilder(cs) With {.InitialCatalog = "master"}.ConnectionString
        Dim name As String = New SqlConnectionStringBuilder(cs).InitialCatalog
        ' The start's test (StartupManagerTests) makes this database afresh as well: no pooled connection outlives it.
        SqlConnection.ClearAllPools()
        Try
            Execute(master, "DROP DATABASE [" & name & "]")
        Catch ex As SqlException
            ' Not left over from an earlier run.
        End Try
        Execute(master, "CREATE DATABASE [" & name & "]")
        ' The tables of the sign-in (the in-process server signs the machine's user in) and RecordLocking, as 016 describes them (as UniqueCAIRSDAO.Tests' DaoTestDatabase makes them).
        Dim ds As New DataSet
        Unique.CAIRS.Common.Schema.Utility.TableCreationManagement.CreateAllCAIRSTablesInDataset(ds, Nothing, Nothing)
        For Each table In {"User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath",
                          "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings", "RecordLocking"}
            If ds.Tables.Contains(table) Then
                Execute(cs, "CREATE TABLE [" & table & "] (" & String.Join(", ", ds.Tables(table).Columns.Cast(Of DataColumn).Select(Function(c) "[" & c.ColumnName & "] " & SqlType(c.DataType))) & ")")
            Else
                Dim view = DirectCast(Unique.CAIRS.Common.Schema.Utility.TableCreationManagement.GetDataDefinitionObjectByName(table), Unique.CAIRS.Common.Schema.IClsDatabaseView)
                Execute(cs, "CREATE VIEW [" & table & "] AS " & view.CreateViewSelectQueryText(Unique.Utilities.DBField.EnumDBType.SQLServer))
            End If
        Next
        Dim recordGuid As Guid = Guid.NewGuid()
        Execute(cs, "INSERT INTO RecordLocking (GUID, Display_or_Table_Name) VALUES ('" & recordGuid.ToString() & "', 'Site.InsertUpdate')")
        Try
            window.OpenAndClose(cs, recordGuid)
        Finally
            AppDomain.Unload(domain)
        End Try
        Dim locks As Integer = CInt(Execute(cs, "SELECT COUNT(*) FROM RecordLocking"))
        SqlConnection.ClearAllPools()
        Assert.Equal(0, locks)
    End Sub

    ''' <summary>The column type of a table as 016 describes it (HuntGroupConversionTests makes its tables with it too).</summary>
    Friend Shared Function SqlType(t As Type) As String
        If t Is GetType(Guid) Then Return "uniqueidentifier"
        If t Is GetType(String) Then Return "nvarchar(max)"
        If t Is GetType(Boolean) Then Return "bit"
        If t Is GetType(Date) Then Return "datetime"
        If t Is GetType(Byte()) Then Return "varbinary(max)"
        If t Is GetType(Byte) Then Return "tinyint"
        If t Is GetType(Short) Then Return "smallint"
        If t Is GetType(Integer) Then Return "int"
        If t Is GetType(Long) Then Return "bigint"
        Return "decimal(19,4)"
    End Function

End Class
