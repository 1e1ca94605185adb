' Exercises the set window's requests end to end against fixed site, switch and number plan GUIDs.
' AddNumber creates the site, switch, plan and plan associations only on its first call, then adds
' a listing for each number. Begin fetches the INSERT.BEGIN DataSets that NewRow fills as the
' window would, Selected reopens a saved set, and Numbers reads Directory_Number from a lookup
' list. In the delete test the save must run first, because the delete request is built from the
' set as it reopens after saving.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' The set window's save (ConfiguredSetDevice.INSERT) with a new set's device row and its primary
''' number button as the window holds them, its delete (ConfiguredSetDevice.DELETE), and the number
''' lookup's lists that its number drop-down and number checks send (DirectoryNumberLookup.LIST.Unassigned, .Assigned).
''' </summary>
Public Class SetDeviceSaveTests
    Implements IClassFixture(Of DaoTestDatabase)

    ''' <summary>
    ''' The class fixture, kept only for its connection string.
    ''' </summary>
    Private ReadOnly m_db As DaoTestDatabase
    ''' <summary>
    ''' Fixed GUIDs let every test and every AddNumber call find the same site, switch and plan in
    ''' the shared database.
    ''' </summary>
    Private Shared ReadOnly SiteId As New Guid("5eed0000-0000-4000-8000-000000000c01")
    Private Shared ReadOnly SwitchId As New Guid("5eed0000-0000-4000-8000-000000000c02")
    Private Shared ReadOnly PlanId As New Guid("5eed0000-0000-4000-8000-000000000c03")

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        ' Assigned again for each test instance, as xUnit builds one per test.
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        ' The tables and views the window's INSERT.BEGINs, the set save, reopen and delete and the number lists read.
        db.CreateTables({"User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                         "Switch", "SetType", "SetMain", "SetButton", "DirectoryLine", "DirectoryLineProperties", "Assignment", "BilledAssignment", "BilledAssignmentSetMainAssoc", "SetButtonFeatures", "SetButtonBFTN",
                         "IntercomGroupMember", "CallPickUpGroupMember", "AutomaticCallDistributionMember", "OfficeHuntGroupMember", "UserReservedItems", "NumberPlanMain", "NumberPlanSiteAssociation", "NumberPlanSwitchAssociation", "NumberPlanListing"}.
                        Concat({"SwitchSiteAssociation"}).
                        Concat({"SwitchListBySite", "DirectoryNumberBySwitchAndSite", "DirNumAvailableBySwitchAndSite", "SetTemplate", "SetTypeBySwitchGUID", "PortBySiteAndSwitch", "FeatureKeyMapBySwitch", "BuildingEmergencyResponseLocation",
                                "CallPickUpGroup", "SwitchClassOfService", "ClassOfServiceName", "Switch_Class_Of_Restriction", "Class_Of_Restriction_Name", "Switch_Line_Class_Code", "SwitchSpeedDialGroup", "IntercomGroup", "AutomaticCallDistributionGroup", "SetButtonFeaturesDetailed", "DirectoryNumberAssigned", "ComponentSubscriberView", "ConfiguredSetDevice", "ConfiguredSetButton", "PrimaryNumberOnSet", "CrossConnect", "SetDevice"}.SelectMany(AddressOf DaoTestDatabase.WithSources)).Distinct.ToArray)
    End Sub

    <Fact>
    Public Sub ANewSetSavesItsSetMainButtonLineAndAssignmentAndItsNumberIsAssigned()
        ' Creates the plan setup if it does not exist yet, plus the listing for 6101.
        Dim number As Guid = AddNumber("6101")
        ' The button row's GUID (buttonId) differs from its SetButtonGUID here; the DirectoryLine
        ' assertion below expects the line to point at buttonId.
        Dim setId As Guid = Guid.NewGuid, buttonId As Guid = Guid.NewGuid, lineId As Guid = Guid.NewGuid, propsId As Guid = Guid.NewGuid
        ' The window's record: the device's and the buttons' INSERT.BEGIN DataSets (LoadDevice, LoadButtons), merged as SetRecord merges them.
        Dim ds As DataSet = Begin("ConfiguredSetDevice.INSERT.BEGIN")
        ' Constraint checks are turned off so that the merge and the partly filled rows added
        ' below are not rejected by ADO.NET constraints.
        ds.EnforceConstraints = False
        ' The merge puts the ConfiguredSetButton table into the same DataSet, so one INSERT
        ' request carries both the device and its buttons.
        ds.Merge(Begin("ConfiguredSetButton.INSERT.BEGIN"))
        Dim device As DataTable = ds.Tables("ConfiguredSetDevice"), buttons As DataTable = ds.Tables("ConfiguredSetButton")
        ' Primary_Number_Button 1 names the button added below, whose Button_Number is 1.
        device.Rows.Add(NewRow(device, "GUID", setId, "SiteGUID", SiteId, "SwitchGUID", SwitchId, "Set_Device_Identifier", "6101-set", "Primary_Number_Button", 1))
        ' A new number button as the window adds it: its own GUID, a line and line properties keyed by the
        ' window (DirLinePropsGUID; the view's DirectoryLinePropertiesGUID is still empty), and the number.
        buttons.Rows.Add(NewRow(buttons, "GUID", buttonId, "SetButtonGUID", Guid.NewGuid, "SetGUID", setId, "Button_Number", 1, "Button_Type", 0, "Button_Channel", 0, "ConfSetButtonType", 0,
                                "DirectoryLineGUID", lineId, "DirLinePropsGUID", propsId, "NumberPlanListingGUID", number, "Publishing", 0))
        Dim ms As New ModelState("ConfiguredSetDevice.INSERT")
        ms.HashTable("DataSet") = ds

        WinServiceController.TransferControl(ms, True, False)

        Assert.Null(ms.Exception)
        ' The save writes one SetMain row and one Assignment for the set.
        Assert.Equal(1, CInt(Sql("SELECT COUNT(*) FROM SetMain WHERE GUID = '" & setId.ToString & "'")))
        Assert.Equal(1, CInt(Sql("SELECT COUNT(*) FROM Assignment WHERE SetGUID = '" & setId.ToString & "'")))
        ' The line keeps the GUID and line properties GUID the window supplied, and is tied to the
        ' button row's GUID.
        Assert.Equal(1, CInt(Sql("SELECT COUNT(*) FROM DirectoryLine WHERE GUID = '" & lineId.ToString & "' AND SetButtonGUID = '" & buttonId.ToString & "' AND DirLinePropsGUID = '" & propsId.ToString & "'")))
        Assert.Equal(1, CInt(Sql("SELECT COUNT(*) FROM DirectoryLineProperties WHERE GUID = '" & propsId.ToString & "'")))
        ' The Assigned list holds exactly this number once the save has linked it to a line.
        Assert.Equal({"6101"}, Numbers("DirectoryNumberLookup.LIST.Assigned"))
    End Sub

    <Fact>
    Public Sub TheUnassignedAndAssignedListsGoByTheNumbersStatusNotByTheirDigits()
        ' 6201 stays free; 6202 gets a DirectoryLine, so the two differ only in whether a line
        ' refers to their listing.
        AddNumber("6201")
        Dim taken As Guid = AddNumber("6202")
        Dim buttonId As Guid = Guid.NewGuid, setId As Guid = Guid.NewGuid
        ' The set and button are written directly with SQL, not through the save, so the lists are
        ' judged only by the DirectoryLine row.
        Sql("INSERT INTO SetMain (GUID, SiteGUID, SwitchGUID, Set_Device_Identifier) VALUES ('" & setId.ToString & "', '" & SiteId.ToString & "', '" & SwitchId.ToString & "', '6202-set')")
        Sql("INSERT INTO SetButton (GUID, SetGUID, Button_Number, Button_Type, Button_Channel) VALUES ('" & buttonId.ToString & "', '" & setId.ToString & "', 1, 0, 0)")
        Sql("INSERT INTO DirectoryLine (GUID, NumberPlanListingGUID, SetButtonGUID, DirLinePropsGUID, Publishing) VALUES (NEWID(), '" & taken.ToString & "', '" & buttonId.ToString & "', NEWID(), 0)")

        Assert.Contains("6201", Numbers("DirectoryNumberLookup.LIST.Unassigned"))
        Assert.DoesNotContain("6202", Numbers("DirectoryNumberLookup.LIST.Unassigned"))
        Assert.Contains("6202", Numbers("DirectoryNumberLookup.LIST.Assigned"))
        Assert.DoesNotContain("6201", Numbers("DirectoryNumberLookup.LIST.Assigned"))
    End Sub

    <Fact>
    Public Sub ASetWhoseNumberPlanHasNoBillingSiteIsDeletedWhole()
        ' The test plan has no Primary Billing Site (PrimaryBillingSiteGUID NULL), as the number plan allows.
        Dim number As Guid = AddNumber("6301")
        ' Unlike the first test, buttonId serves as both the row GUID and SetButtonGUID.
        Dim setId As Guid = Guid.NewGuid, buttonId As Guid = Guid.NewGuid, lineId As Guid = Guid.NewGuid
        Dim ds As DataSet = Begin("ConfiguredSetDevice.INSERT.BEGIN")
        ds.EnforceConstraints = False
        ds.Merge(Begin("ConfiguredSetButton.INSERT.BEGIN"))
        Dim device As DataTable = ds.Tables("ConfiguredSetDevice"), buttons As DataTable = ds.Tables("ConfiguredSetButton")
        device.Rows.Add(NewRow(device, "GUID", setId, "SiteGUID", SiteId, "SwitchGUID", SwitchId, "Set_Device_Identifier", "6301-set", "Primary_Number_Button", 1))
        buttons.Rows.Add(NewRow(buttons, "GUID", buttonId, "SetButtonGUID", buttonId, "SetGUID", setId, "Button_Number", 1, "Button_Type", 0, "Button_Channel", 0, "ConfSetButtonType", 0,
                                "DirectoryLineGUID", lineId, "DirLinePropsGUID", Guid.NewGuid, "NumberPlanListingGUID", number, "Publishing", 0))
        Dim save As New ModelState("ConfiguredSetDevice.INSERT")
        save.HashTable("DataSet") = ds
        WinServiceController.TransferControl(save, True, False)
        Assert.Null(save.Exception)
        ' The window's delete: the set as it reopens (LoadDevice, LoadButtons) with its buttons deleted (ConfiguredSetDevice.Delete).
        Dim record As DataSet = Selected("ConfiguredSetDevice.SELECT", setId)
        ' Constraint checks are off again so the merge of the two reopened DataSets is not
        ' rejected by ADO.NET constraints.
        record.EnforceConstraints = False
        record.Merge(Selected("ConfiguredSetButton.SELECT", setId))
        ' Rows(0) is the set's only button, the number button saved above.
        record.Tables("ConfiguredSetButton").Rows(0).Delete()
        Dim delete As New ModelState("ConfiguredSetDevice.DELETE")
        delete.HashTable("DataSet") = record
        ' The set GUID is sent alongside the DataSet.
        delete.HashTable("GUID") = setId

        WinServiceController.TransferControl(delete, True, False)

        Assert.Null(delete.Exception)
        ' Both the set and its directory line are gone, even though the plan has no billing site.
        Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM SetMain WHERE GUID = '" & setId.ToString & "'")))
        Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM DirectoryLine WHERE GUID = '" & lineId.ToString & "'")))
    End Sub

    ''' <summary>
    ''' Reopens a set by its GUID, with the test switch as Ambiguous_GUID and
    ''' RecordLocking_DontLockRecord set to True, and returns the DataSet the request leaves in its
    ''' HashTable.
    ''' </summary>
    Private Function Selected(key As String, setId As Guid) As DataSet
        Dim ms As New ModelState(key)
        ms.HashTable("GUID") = setId
        ms.HashTable("Ambiguous_GUID") = SwitchId
        ms.HashTable("RecordLocking_DontLockRecord") = True
        WinServiceController.TransferControl(ms, True, False)
        Assert.Null(ms.Exception)
        Return DirectCast(ms.HashTable("DataSet"), DataSet)
    End Function

    ''' <summary>
    ''' Sends a key with no parameters and returns the DataSet it produces; NewRow relies on that
    ''' DataSet's tables to supply the columns it sets.
    ''' </summary>
    Private Function Begin(key As String) As DataSet
        Dim ms As New ModelState(key)
        WinServiceController.TransferControl(ms, True, False)
        Assert.Null(ms.Exception)
        Return DirectCast(ms.HashTable("DataSet"), DataSet)
    End Function

    ''' <summary>The numbers a lookup list gives for the test site, switch and plan, as the set window asks for them.</summary>
    Private Function Numbers(key As String) As String()
        Dim ms As New ModelState(key)
        ms.HashTable("Site_GUID") = SiteId
        ms.HashTable("SwitchGUID") = SwitchId
        ms.HashTable("NumberPlanGroupGuid") = PlanId
        WinServiceController.TransferControl(ms, True, False)
        Assert.Null(ms.Exception)
        ' Reads Directory_Number from the first table of the result.
        Return DirectCast(ms.HashTable("DataSet"), DataSet).Tables(0).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Directory_Number"))).ToArray()
    End Function

    ''' <summary>A listing of the test plan (on the test site and switch, made with the first number); returns its GUID.</summary>
    Private Function AddNumber(digits As String) As Guid
        ' Setup runs only while the plan is missing, so the site, switch, plan and its site and
        ' switch associations are inserted once per database; four-digit numbers such as 6101 fit
        ' its Dial_Length of 4.
        If CInt(Sql("SELECT COUNT(*) FROM NumberPlanMain WHERE GUID = '" & PlanId.ToString & "'")) = 0 Then
            Sql("INSERT INTO Site (GUID, Site) VALUES ('" & SiteId.ToString & "', 'Set Site')")
            Sql("INSERT INTO Switch (GUID, Switch_Name, Switch_Type) VALUES ('" & SwitchId.ToString & "', 'Set Switch', 0)")
            Sql("INSERT INTO NumberPlanMain (GUID, Number_Plan_Name, Number_Plan_Type, Dial_Length, Country_Code, Directory_Number_Mask, Months_Before_Reuse, Official, Standard_Directory_Link_Option) VALUES ('" & PlanId.ToString & "', 'Set Plan', 1, 4, '1', '####', 0, 1, 0)")
            Sql("INSERT INTO NumberPlanSiteAssociation (GUID, NumberPlanGUID, SiteGUID) VALUES (NEWID(), '" & PlanId.ToString & "', '" & SiteId.ToString & "')")
            Sql("INSERT INTO NumberPlanSwitchAssociation (GUID, NumberPlanGUID, SwitchGUID) VALUES (NEWID(), '" & PlanId.ToString & "', '" & SwitchId.ToString & "')")
        End If
        Dim listing As Guid = Guid.NewGuid
        ' Each call adds one listing of the plan with Number_Type 0 and returns its GUID for use
        ' as NumberPlanListingGUID.
        Sql("INSERT INTO NumberPlanListing (GUID, NumberPlanGUID, Directory_Number, Number_Type) VALUES ('" & listing.ToString & "', '" & PlanId.ToString & "', '" & digits & "', 0)")
        Return listing
    End Function

    ''' <summary>
    ''' Takes alternating column names and values; for example ("GUID", id, "SiteGUID", site) sets
    ''' GUID at i = 0 and SiteGUID at i = 2. An odd count fails when reading values(i + 1). The row
    ''' is only created here; the caller adds it to the table.
    ''' </summary>
    Private Shared Function NewRow(table As DataTable, ParamArray values As Object()) As DataRow
        Dim row As DataRow = table.NewRow
        For i As Integer = 0 To values.Length - 1 Step 2
            row(CStr(values(i))) = values(i + 1)
        Next
        Return row
    End Function

    ''' <summary>
    ''' Callers treat the result as a scalar, such as the CInt of a COUNT(*).
    ''' </summary>
    Private Function Sql(text As String) As Object
        Return DaoTestDatabase.Execute(m_db.ConnectionString, text)
    End Function
End Class
