Imports System.Data.SqlClient
Imports System.Reflection
Imports Unique.CAIRS.Common.Schema.SetManagementDerived
Imports Unique.Utilities

''' <summary>
''' The set window's save (FrmConfSetDetailsNew.SaveDetails, which the window's Save and its "Save changes before
''' closing?" call) goes through the set's own check and Save.
''' </summary>
<Collection("User settings")>
Public Class SetWindowSaveTests

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    ''' <summary>A new set's record as the window holds it: its device row and (no) buttons.</summary>
    Friend Shared Sub GiveRecord(confSet As CAIRS.ConfiguredSetDevice)
        Dim record As New DataSet
        Dim device As DataTable = record.Tables.Add("ConfiguredSetDevice")
        device.Columns.Add("GUID", GetType(Guid))
        device.Rows.Add(Guid.NewGuid)
        Dim buttons As DataTable = record.Tables.Add("ConfiguredSetButton")
        buttons.Columns.Add("GUID", GetType(Guid))
        buttons.Columns.Add("ConfSetButtonType", GetType(Byte))
        GetType(CAIRS.ConfiguredSetDevice).GetField("_setRecord", Flags).SetValue(confSet, record)
        confSet.DeviceTbl = device
        confSet.DeviceRow = device.Rows(0)
        confSet.Buttons = buttons
    End Sub

    ''' <summary>
    ''' A new set converted to a hunt group pilot (Convert.MultilineHuntGroup) and saved with no Hunt Group Name: the
    ''' set's check (HasErrors, with its hunt group's) stops the save with its required-field message, and nothing is sent.
    ''' </summary>
    <Fact>
    Public Sub ANewHuntPilotWithNoNameStopsAtTheSetsRequiredFieldMessage()
        Dim confSet As New CAIRS.ConfiguredSetEWSDMultiLineHunt(Guid.Empty, ConfigurationType.MultiLineHuntPrimary)
        GiveRecord(confSet)
        ' The hunt group's pilot row (its name required and not given) and the pilot's own member row, as MLHG loads them for a new pilot.
        Dim pilot As New DataSet
        Dim group As DataTable = pilot.Tables.Add("SwitchHuntGroup")
        group.Columns.Add("GUID", GetType(Guid))
        Dim name As DataColumn = group.Columns.Add("Hunt_Group_Name", GetType(String))
        name.Caption = "Hunt Group Name"
        name.SetColumnRequired(True)
        group.Rows.Add(Guid.NewGuid)
        Dim member As New DataSet
        member.Tables.Add("SwitchHuntGroupMember").Columns.Add("GUID", GetType(Guid))
        member.Tables(0).Rows.Add(Guid.NewGuid)
        confSet.MLHG.PilotData = pilot
        confSet.MLHG.MemberData = member
        confSet.MLHG.Data = member
        Dim messages As New List(Of String)
        Dim shown As CAIRS.DisplayMessage.MessageBoxShownEventHandler = Sub(args) messages.Add(args.Message)
        AddHandler CAIRS.DisplayMessage.MessageBoxShown, shown
        CAIRS.DisplayMessage.SuppressMessages = True
        Try
            Using details As New CAIRS.FrmConfSetDetailsNew(Nothing, Guid.Empty, Unique.DTO.Table.Switch.SwitchType.EWSD, ConfigurationType.MultiLineHuntPrimary)
                GetType(CAIRS.FrmConfSetDetailsNew).GetField("confSet", Flags).SetValue(details, confSet)
                GetType(CAIRS.FrmGenericEditDetails).GetField("m_isLoaded", Flags).SetValue(details, True)

                Assert.False(details.SaveDetails())

                Assert.Contains(messages, Function(m) m IsNot Nothing AndAlso m.Contains("Hunt Group Name is a required field in the multiline hunt group properties"))
                Assert.True(confSet.IsNew)
            End Using
        Finally
            CAIRS.DisplayMessage.SuppressMessages = False
            RemoveHandler CAIRS.DisplayMessage.MessageBoxShown, shown
        End Try
    End Sub

    ''' <summary>
    ''' A new set converted to a hunt group member (Convert.MultilineHuntGroupMember) with its hunt group chosen passes the
    ''' set's check: its member row's Member, the set's own line, is filled from the set as the group saves (MLHG.Save).
    ''' </summary>
    <Fact>
    Public Sub ANewHuntMemberWithItsGroupChosenPassesTheSetsCheck()
        Dim confSet As New CAIRS.ConfiguredSetEWSDMultiLineHunt(Guid.Empty, ConfigurationType.MultiLineHuntMember)
        GiveRecord(confSet)
        Dim member As New DataSet
        Dim rows As DataTable = member.Tables.Add("SwitchHuntGroupMember")
        rows.Columns.Add("GUID", GetType(Guid))
        rows.Columns.Add("DirectoryHuntGroupGUID", GetType(Guid)).SetColumnRequired(True)
        rows.Columns.Add("Member", GetType(Guid)).SetColumnRequired(True)
        rows.Rows.Add(Guid.NewGuid, Guid.NewGuid, DBNull.Value)
        confSet.MLHG.MemberData = member

        Dim errors As CAIRS.ConfiguredSetDevice.HasErrorInfo = confSet.HasErrors

        Assert.False(errors.HasErrors, errors.CreateErrorText())
    End Sub

    Private Shared Function Sql(cs As String, text As String) As Object
        Using c As New SqlConnection(cs)
            c.Open()
            Return New SqlCommand(text, c).ExecuteScalar()
        End Using
    End Function

    ''' <summary>A view's sources (as the data layer's tests find them; a name of its own query is none), then the view.</summary>
    Private Shared Function WithSources(name As String) As IEnumerable(Of String)
        Dim view = TryCast(Unique.CAIRS.Common.Schema.Utility.TableCreationManagement.GetDataDefinitionObjectByName(name), Unique.CAIRS.Common.Schema.IClsDatabaseView)
        If view Is Nothing Then Return {name}
        Return System.Text.RegularExpressions.Regex.Matches(view.CreateViewSelectQueryText(DBField.EnumDBType.SQLServer), "(?:FROM|JOIN)\s+(\w+)").Cast(Of System.Text.RegularExpressions.Match).
            Select(Function(m) m.Groups(1).Value).Distinct.SelectMany(AddressOf WithSources).Concat({name}).Distinct
    End Function

    Private Shared Function Begin(key As String) As DataSet
        Dim ms As New ModelState(key)
        CAIRS.WinController.TransferControlNoUI(ms)
        Assert.Null(ms.Exception)
        Return DirectCast(ms.HashTable("DataSet"), DataSet)
    End Function

    Private Shared Function NewRow(table As DataTable, ParamArray values As Object()) As DataRow
        Dim row As DataRow = table.NewRow
        For i As Integer = 0 To values.Length - 1 Step 2
            row(CStr(values(i))) = values(i + 1)
        Next
        Return row
    End Function

    ''' <summary>
    ''' A new set saved by its own Save (ConfiguredSetDevice.Save, which the window's save calls) is the saved record: its
    ''' new number button keeps the key of the line properties it was saved with, so a second save in the same window
    ''' (the line's sort key changed) updates the set.
    ''' </summary>
    <Fact>
    Public Sub ASavedSetIsTheSavedRecordAndSavesAgain()
        ' The test's database (LocalSqlServer), made afresh as the hunt group test makes it, signed in as an administrator.
        Dim cs As String = System.Configuration.ConfigurationManager.ConnectionStrings("LocalSqlServer").ConnectionString
        Dim master As String = New SqlConnectionStringBuilder(cs) With {.InitialCatalog = "master"}.ConnectionString
        Dim name As String = New SqlConnectionStringBuilder(cs).InitialCatalog
        SqlConnection.ClearAllPools()
        Try
            Sql(master, "DROP DATABASE [" & name & "]")
        Catch ex As SqlException
            ' Not left over from an earlier run.
        End Try
        Sql(master, "CREATE DATABASE [" & name & "]")
        Dim tables As New DataSet
        Unique.CAIRS.Common.Schema.Utility.TableCreationManagement.CreateAllCAIRSTablesInDataset(tables, Nothing, Nothing)
        ' The sign-in's tables and those of the set's INSERT.BEGINs, its save and its second save.
        For Each table In {"User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath",
                          "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                          "Switch", "SetType", "SetMain", "SetButton", "DirectoryLine", "DirectoryLineProperties", "Assignment", "BilledAssignment", "BilledAssignmentSetMainAssoc", "SetButtonFeatures", "SetButtonBFTN", "SetButtonTempFeatureAdds",
                          "IntercomGroupMember", "CallPickUpGroupMember", "AutomaticCallDistributionMember", "OfficeHuntGroupMember", "UserReservedItems", "NumberPlanMain", "NumberPlanSiteAssociation", "NumberPlanSwitchAssociation", "NumberPlanListing", "SwitchSiteAssociation",
                          "SwitchListBySite", "DirectoryNumberBySwitchAndSite", "DirNumAvailableBySwitchAndSite", "SetTemplate", "SetTypeBySwitchGUID", "PortBySiteAndSwitch", "FeatureKeyMapBySwitch", "BuildingEmergencyResponseLocation",
                          "CallPickUpGroup", "SwitchClassOfService", "ClassOfServiceName", "Switch_Class_Of_Restriction", "Class_Of_Restriction_Name", "Switch_Line_Class_Code", "SwitchSpeedDialGroup", "IntercomGroup", "AutomaticCallDistributionGroup",
                          "SetButtonFeaturesDetailed", "DirectoryNumberAssigned", "ComponentSubscriberView", "ConfiguredSetDevice", "ConfiguredSetButton", "PrimaryNumberOnSet", "CrossConnect", "SetDevice"}.SelectMany(AddressOf WithSources).Distinct.
                          Where(Function(n) tables.Tables.Contains(n) OrElse TypeOf Unique.CAIRS.Common.Schema.Utility.TableCreationManagement.GetDataDefinitionObjectByName(n) Is Unique.CAIRS.Common.Schema.IClsDatabaseView)
            HuntGroupConversionTests.Create(cs, tables, table)
        Next
        ' The second save updates the set's rows by their keys (as the data layer's tests make these tables).
        For Each table In {"SetMain", "SetButton", "DirectoryLine", "DirectoryLineProperties"}
            Sql(cs, "ALTER TABLE [" & table & "] ADD PRIMARY KEY ([GUID])")
        Next
        CAIRS.UICore.CoreSettingsManager.Initialize()
        Dim configSystem As FieldInfo = GetType(System.Configuration.ConfigurationManager).GetField("configSystem", BindingFlags.Static Or BindingFlags.NonPublic)
        Dim ownConfiguration As Object = configSystem.GetValue(Nothing)
        Unique.CoreBase.Root.DAOCore.DAOSettings.OverrideConnectionString = cs
        Dim useWebService As Boolean = Unique.Base.Gateway.Settings.UseWebService
        Unique.Base.Gateway.Settings.UseWebService = False
        CAIRS.DisplayMessage.SuppressMessages = True
        CAIRS.WinController.TransferControl(New ModelState("Maintenance.GetAllSystemSettings"), Nothing, False)
        configSystem.SetValue(Nothing, ownConfiguration)
        Sql(cs, "UPDATE User_Main SET New_Unauthorized_User = 0, Is_System_Administrator = 1, Disabled = 0")
        Unique.Utilities.BaseClass.WinMemoryGroup.Instance().Session.RemoveFromCache("PrivilegeSessionKey")
        ' An error box a save shows (WinController.TransferControl) is noted and closed as a user would.
        Dim boxes As New List(Of String)
        Dim closer As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler closer.Tick, Sub(s, e)
                                    For Each f In Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form).Where(Function(x) x.Modal).ToList()
                                        boxes.Add(Convert.ToString(f.GetType().GetField("msgbox_text", Flags)?.GetValue(f)))
                                        f.Close()
                                    Next
                                End Sub
        closer.Start()
        Try
            Dim listing As Guid = Guid.NewGuid
            Sql(cs, "INSERT INTO NumberPlanListing (GUID, NumberPlanGUID, Directory_Number, Number_Type) VALUES ('" & listing.ToString & "', NEWID(), '6401', 0)")
            Dim setId As Guid = Guid.NewGuid, lineId As Guid = Guid.NewGuid, propsId As Guid = Guid.NewGuid
            ' The window's new set: its device's and buttons' INSERT.BEGINs merged (LoadDevice, LoadButtons), and its
            ' primary number button as the set adds it (AddNumberButton: a line and its properties' key, DirLinePropsGUID).
            Dim record As DataSet = Begin("ConfiguredSetDevice.INSERT.BEGIN")
            record.EnforceConstraints = False
            record.Merge(Begin("ConfiguredSetButton.INSERT.BEGIN"))
            Dim device As DataTable = record.Tables("ConfiguredSetDevice"), buttons As DataTable = record.Tables("ConfiguredSetButton")
            device.Rows.Add(NewRow(device, "GUID", setId, "Set_Device_Identifier", "6401-set", "Primary_Number_Button", 1))
            buttons.Rows.Add(NewRow(buttons, "GUID", Guid.NewGuid, "SetButtonGUID", Guid.NewGuid, "SetGUID", setId, "Button_Number", 1, "Button_Type", 0, "Button_Channel", 0, "ConfSetButtonType", 0,
                                    "DirectoryLineGUID", lineId, "DirLinePropsGUID", propsId, "NumberPlanListingGUID", listing, "Publishing", 0))
            Dim confSet As New CAIRS.ConfiguredSetDevice(Guid.Empty, Unique.DTO.Table.Switch.SwitchType.Unknown, ConfigurationType.ConfiguredSet)
            GetType(CAIRS.ConfiguredSetDevice).GetField("_setRecord", Flags).SetValue(confSet, record)
            GetType(CAIRS.ConfiguredSetDevice).GetField("_primaryKey", Flags).SetValue(confSet, 1)
            confSet.DeviceTbl = device
            confSet.DeviceRow = device.Rows(0)
            confSet.Buttons = buttons
            confSet.DeviceModelState = New ModelState("ConfiguredSetDevice.INSERT.BEGIN")
            confSet.DeviceModelState.HashTable("DataSet") = record
            confSet.ButtonModelState = New ModelState("ConfiguredSetButton.INSERT.BEGIN")

            confSet.Save()

            Assert.Empty(boxes)
            Assert.False(confSet.IsNew)
            Assert.Equal(propsId, confSet.GetButtonValue(Of Guid)(Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.Fields.DirectoryLinePropertiesGUID, 1, Unique.DTO.Table.SetTypeButton.ButtonType.Standard))

            confSet.SetButtonValue("SortKey", "SK-2", 1, Unique.DTO.Table.SetTypeButton.ButtonType.Standard)
            confSet.Save()

            Assert.Empty(boxes)
            Assert.Equal("SK-2", Sql(cs, "SELECT SortKey FROM DirectoryLine WHERE GUID = '" & lineId.ToString & "'"))
        Finally
            closer.Dispose()
            configSystem.SetValue(Nothing, ownConfiguration)
            Unique.Utilities.BaseClass.WinMemoryGroup.Instance().Session.RemoveFromCache("PrivilegeSessionKey")
            CAIRS.DisplayMessage.SuppressMessages = False
            Unique.Base.Gateway.Settings.UseWebService = useWebService
            Unique.CoreBase.Root.DAOCore.DAOSettings.OverrideConnectionString = Nothing
            SqlConnection.ClearAllPools()
        End Try
    End Sub

End Class
