Imports System.Data.SqlClient
Imports System.Reflection
Imports Unique.CAIRS.Common.Schema.SetManagementDerived

''' <summary>
''' The set window's conversion of a set to a multi-line hunt group (the ribbon's
''' Convert.MultilineHuntGroup: FrmSetManagementNew.ConvertTo sets the details' ConfigType and calls
''' ChangeConfiguredSet), on an EWSD set as the window holds a new one.
''' </summary>
<Collection("User settings")>
Public Class HuntGroupConversionTests

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Sub Execute(connection As String, sql As String)
        Using c As New SqlConnection(connection)
            c.Open()
            Call New SqlCommand(sql, c).ExecuteNonQuery()
        End Using
    End Sub

    <Fact>
    Public Sub ASetConvertedToAHuntGroupPilotBecomesAPilot()
        ' The test's database (LocalSqlServer; the start's test makes it afresh as well), read before the facade turns the configuration to the machine's.
        Dim cs As String = System.Configuration.ConfigurationManager.ConnectionStrings("LocalSqlServer").ConnectionString
        Dim master As String = New SqlConnectionStringBuilder(cs) With {.InitialCatalog = "master"}.ConnectionString
        Dim name As String = New SqlConnectionStringBuilder(cs).InitialCatalog
        SqlConnection.ClearAllPools()
        Try
            Execute(master, "DROP DATABASE [" & name & "]")
        Catch ex As SqlException
            ' Not left over from an earlier run.
        End Try
        Execute(master, "CREATE DATABASE [" & name & "]")
        ' The tables of the sign-in (the in-process server signs the machine's user in, made an administrator here) and of
        ' the window's number list, as 016 describes them.
        Dim tables As New DataSet
        Unique.CAIRS.Common.Schema.Utility.TableCreationManagement.CreateAllCAIRSTablesInDataset(tables, Nothing, Nothing)
        For Each table In {"User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath",
                          "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                          "Switch", "SwitchSiteAssociation", "NumberPlanMain", "NumberPlanSiteAssociation", "NumberPlanSwitchAssociation", "NumberPlanListing", "NumberPlanBySiteAndSwitch",
                          "SetMain", "SetButton", "DirectoryLine", "DirectoryLineProperties", "DirectoryNumberBySwitch", "DirectoryNumberBySwitchAndSite"}
            Create(cs, tables, table)
        Next
        CAIRS.UICore.CoreSettingsManager.Initialize()
        ' The data layer's helper reads LocalSqlServer from the configuration, which turns to the machine's once the
        ' facade made its SOAP client (the converted set loads its hunt group through it): the process keeps its own.
        Dim configSystem As FieldInfo = GetType(System.Configuration.ConfigurationManager).GetField("configSystem", BindingFlags.Static Or BindingFlags.NonPublic)
        Dim ownConfiguration As Object = configSystem.GetValue(Nothing)
        Unique.CoreBase.Root.DAOCore.DAOSettings.OverrideConnectionString = cs
        Dim useWebService As Boolean = Unique.Base.Gateway.Settings.UseWebService
        Unique.Base.Gateway.Settings.UseWebService = False
        CAIRS.DisplayMessage.SuppressMessages = True
        CAIRS.WinController.TransferControl(New Unique.Utilities.ModelState("Maintenance.GetAllSystemSettings"), Nothing, False)
        configSystem.SetValue(Nothing, ownConfiguration)
        Execute(cs, "UPDATE User_Main SET New_Unauthorized_User = 0, Is_System_Administrator = 1, Disabled = 0")
        Unique.Utilities.BaseClass.WinMemoryGroup.Instance().Session.RemoveFromCache("PrivilegeSessionKey")
        ' A message the window shows while it converts (a list that finds no rows here) is closed as a user would.
        Dim closer As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler closer.Tick, Sub(s, e)
                                    For Each f In Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form).Where(Function(x) x.Modal).ToList()
                                        f.Close()
                                    Next
                                End Sub
        closer.Start()
        Try
            ' A new EWSD set's record as the window holds it.
            Dim device As New DataTable("ConfiguredSetDevice")
            For Each column In {"GUID", "SiteGUID", "SwitchGUID", "NumberPlanListingGUID", "PortGUID"}
                device.Columns.Add(column, GetType(Guid))
            Next
            device.Rows.Add(Guid.NewGuid)
            Dim record As New DataSet
            record.Tables.Add(device)
            Dim confSet As New CAIRS.ConfiguredSetEWSD(Guid.Empty)
            GetType(CAIRS.ConfiguredSetDevice).GetField("_setRecord", Flags).SetValue(confSet, record)
            confSet.DeviceTbl = device
            confSet.DeviceRow = device.Rows(0)
            confSet.DeviceModelState = New Unique.Utilities.ModelState("ConfiguredSetDevice.INSERT.BEGIN")

            Using window As New CAIRS.FrmSetManagementNew(Nothing, New Unique.CAIRS.Common.ActionSetBase(New Unique.CAIRS.Common.Actions.ConfiguredSetDevice), ConfigurationType.ConfiguredSet)
                Dim details As New CAIRS.FrmConfSetDetailsNew(Nothing, Guid.Empty, Unique.DTO.Table.Switch.SwitchType.EWSD, ConfigurationType.ConfiguredSet)
                details.MdiParent = window
                GetType(CAIRS.FrmGenericEditMain).GetProperty("m_frmDetails", Flags).SetValue(window, details)
                GetType(CAIRS.FrmConfSetDetailsNew).GetField("confSet", Flags).SetValue(details, confSet)

                ' FrmSetManagementNew.ConvertTo(MultiLineHuntPrimary)
                GetType(CAIRS.FrmConfSetDetailsNew).GetProperty("ConfigType", Flags).SetValue(details, ConfigurationType.MultiLineHuntPrimary)
                Dim change As MethodInfo = GetType(CAIRS.FrmConfSetDetailsNew).GetMethod("ChangeConfiguredSet", Flags)
                Try
                    change.Invoke(details, Nothing)
                Catch ex As TargetInvocationException When TypeOf ex.InnerException Is TypeLoadException
                    ' The WPF connectivity control (its ElementHost) does not load under Mono: the first method of the
                    ' window that names it (RemoveConfiguredSetHandles) fails before it runs; the window's call is made again.
                    change.Invoke(details, Nothing)
                End Try

                ' The new set is the EWSD hunt set in the pilot's configuration, which its hunt group management takes.
                Dim converted = DirectCast(GetType(CAIRS.FrmConfSetDetailsNew).GetField("confSet", Flags).GetValue(details), CAIRS.ConfiguredSetDevice)
                Assert.IsType(Of CAIRS.ConfiguredSetEWSDMultiLineHunt)(converted)
                Assert.Equal(ConfigurationType.MultiLineHuntPrimary, converted.ConfigurationType)
            End Using
        Finally
            closer.Dispose()
            configSystem.SetValue(Nothing, ownConfiguration)
            ' The next test's start signs in afresh on its own database.
            Unique.Utilities.BaseClass.WinMemoryGroup.Instance().Session.RemoveFromCache("PrivilegeSessionKey")
            CAIRS.DisplayMessage.SuppressMessages = False
            Unique.Base.Gateway.Settings.UseWebService = useWebService
            Unique.CoreBase.Root.DAOCore.DAOSettings.OverrideConnectionString = Nothing
            SqlConnection.ClearAllPools()
        End Try
    End Sub

    ''' <summary>Creates a table or view as 016 describes it; a view's missing sources first.</summary>
    Friend Shared Sub Create(cs As String, tables As DataSet, name As String)
        If tables.Tables.Contains(name) Then
            Execute(cs, "CREATE TABLE [" & tables.Tables(name).TableName & "] (" & String.Join(", ", tables.Tables(name).Columns.Cast(Of DataColumn).Select(Function(c) "[" & c.ColumnName & "] " & RecordLockReleaseTests.SqlType(c.DataType))) & ")")
            Return
        End If
        Dim view = DirectCast(Unique.CAIRS.Common.Schema.Utility.TableCreationManagement.GetDataDefinitionObjectByName(name), Unique.CAIRS.Common.Schema.IClsDatabaseView)
        Do
            Try
                Execute(cs, "CREATE VIEW [" & view.ViewName & "] AS " & view.CreateViewSelectQueryText(Unique.Utilities.DBField.EnumDBType.SQLServer))
                Return
            Catch ex As SqlException When ex.Message.StartsWith("Invalid object name '")
                Create(cs, tables, ex.Message.Split("'"c)(1))
            End Try
        Loop
    End Sub

End Class
