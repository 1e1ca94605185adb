' Checks that the set window's UPDATE saves an edit made to a button that has no directory line.
' The test seeds a switch, a set and one labelled button with SQL, then reopens the device and its
' buttons through the SELECT requests and merges them into one DataSet, as the window holds them.
' It changes the button's label, sends the DataSet with the set GUID to
' ConfiguredSetDevice.UPDATE, and reads the label back from SetButton. The constructor creates the
' same tables and views as the set save tests.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' The set window's save (ConfiguredSetDevice.UPDATE) of a set as it reopens, with an edit on a
''' button that is not a number: the edit reaches its SetButton row.
''' </summary>
Public Class SetFeatureButtonUpdateTests
    Implements IClassFixture(Of DaoTestDatabase)

    ''' <summary>
    ''' The class fixture, kept only for its connection string.
    ''' </summary>
    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        ' Assigned again for each test instance, as xUnit builds one per test.
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables({"User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                         "Switch", "SetType", "SetMain", "SetButton", "DirectoryLine", "DirectoryLineProperties", "Assignment", "BilledAssignment", "BilledAssignmentSetMainAssoc", "SetButtonFeatures", "SetButtonBFTN",
                         "IntercomGroupMember", "CallPickUpGroupMember", "AutomaticCallDistributionMember", "OfficeHuntGroupMember", "UserReservedItems", "NumberPlanMain", "NumberPlanSiteAssociation", "NumberPlanSwitchAssociation", "NumberPlanListing"}.
                        Concat({"SwitchSiteAssociation"}).
                        Concat({"SwitchListBySite", "DirectoryNumberBySwitchAndSite", "DirNumAvailableBySwitchAndSite", "SetTemplate", "SetTypeBySwitchGUID", "PortBySiteAndSwitch", "FeatureKeyMapBySwitch", "BuildingEmergencyResponseLocation",
                                "CallPickUpGroup", "SwitchClassOfService", "ClassOfServiceName", "Switch_Class_Of_Restriction", "Class_Of_Restriction_Name", "Switch_Line_Class_Code", "SwitchSpeedDialGroup", "IntercomGroup", "AutomaticCallDistributionGroup", "SetButtonFeaturesDetailed", "DirectoryNumberAssigned", "ComponentSubscriberView", "ConfiguredSetDevice", "ConfiguredSetButton", "PrimaryNumberOnSet", "CrossConnect", "SetDevice"}.SelectMany(AddressOf DaoTestDatabase.WithSources)).Distinct.ToArray)
    End Sub

    <Fact>
    Public Sub AFeatureButtonsEditIsSaved()
        ' switchId keys the seeded switch and is later passed as Ambiguous_GUID when the set is
        ' reopened.
        Dim switchId As Guid = Guid.NewGuid, setId As Guid = Guid.NewGuid, buttonId As Guid = Guid.NewGuid
        ' Three statements in one batch; no DirectoryLine row is added, so the button at number 2
        ' carries no number.
        DaoTestDatabase.Execute(m_db.ConnectionString,
            "INSERT INTO Switch (GUID, Switch_Name, Switch_Type) VALUES ('" & switchId.ToString & "', 'S1', 0);" &
            "INSERT INTO SetMain (GUID, SiteGUID, SwitchGUID, Set_Device_Identifier) VALUES ('" & setId.ToString & "', NEWID(), '" & switchId.ToString & "', 'F-set');" &
            "INSERT INTO SetButton (GUID, SetGUID, Button_Number, Button_Type, Button_Channel, ButtonLabel) VALUES ('" & buttonId.ToString & "', '" & setId.ToString & "', 2, 0, 0, 'Old')")
        ' The reopen has to go through the SELECT requests so that the DataSet has the shape the
        ' UPDATE expects.
        Dim record As DataSet = Selected("ConfiguredSetDevice.SELECT", setId, switchId)
        ' Constraint checks are off so the merge of the two reopened DataSets is not rejected by
        ' ADO.NET constraints.
        record.EnforceConstraints = False
        record.Merge(Selected("ConfiguredSetButton.SELECT", setId, switchId))
        ' Rows(0) is the set's only button; the label changes from Old to New in the DataSet only.
        record.Tables("ConfiguredSetButton").Rows(0)("ButtonLabel") = "New"
        Dim save As New ModelState("ConfiguredSetDevice.UPDATE")
        save.HashTable("DataSet") = record
        ' The set GUID is sent alongside the DataSet.
        save.HashTable("GUID") = setId

        WinServiceController.TransferControl(save, True, False)

        Assert.Null(save.Exception)
        ' The new label has reached the SetButton row itself.
        Assert.Equal("New", CStr(DaoTestDatabase.Execute(m_db.ConnectionString, "SELECT ButtonLabel FROM SetButton WHERE GUID = '" & buttonId.ToString & "'")))
    End Sub

    ''' <summary>
    ''' Shared because it does not use the fixture; unlike the version in the save tests, it takes
    ''' the switch as a parameter because each test here creates its own switch.
    ''' </summary>
    Private Shared Function Selected(key As String, setId As Guid, switchId As Guid) As DataSet
        Dim ms As New ModelState(key)
        ms.HashTable("GUID") = setId
        ms.HashTable("Ambiguous_GUID") = switchId
        ms.HashTable("RecordLocking_DontLockRecord") = True
        WinServiceController.TransferControl(ms, True, False)
        Assert.Null(ms.Exception)
        Return DirectCast(ms.HashTable("DataSet"), DataSet)
    End Function
End Class
