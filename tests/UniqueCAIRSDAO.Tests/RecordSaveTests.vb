' Holds two handler tests, each dispatching one key in-process against tables its constructor
' creates. The first is a delete that must be refused and must leave its row. The second is an
' INSERT.BEGIN that must return a given table. Each class has its own fixture instance and table
' list, and sets the core manager before creating its tables.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' A building that a cross connect names as its assigned building (CrossConnect.BuildingGUID) is
''' not deleted.
''' </summary>
Public Class BuildingDeleteTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                        "Building", "CrossConnect")
    End Sub

    <Fact>
    Public Sub AssignedBuildingOfACrossConnectIsKept()
        Dim building As Guid = Guid.NewGuid
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO Building (GUID, SiteGUID, Building_Name) VALUES ('" & building.ToString & "', NEWID(), 'B1')")
        ' The cross connect names the building through BuildingGUID. No other row refers to the
        ' building, so the refusal can only come from this reference.
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO CrossConnect (GUID, BuildingGUID) VALUES (NEWID(), '" & building.ToString & "')")
        Dim ms As New ModelState("Building.DELETE")
        ' The GUID entry names the row to delete.
        ms.HashTable("GUID") = building

        ' Assert.Throws requires exactly UniqueException, not a derived type, and returns it for
        ' the message check.
        Dim ex = Assert.Throws(Of UniqueException)(Sub() WinServiceController.TransferControl(ms, True, False))

        Assert.Contains("assigned building", ex.Message)
        ' The table held only this building, so a count of 1 shows the refused delete left it in
        ' place.
        Assert.Equal(1, CInt(DaoTestDatabase.Execute(m_db.ConnectionString, "SELECT COUNT(*) FROM Building")))
    End Sub
End Class

''' <summary>
''' A new set's buttons on a switch whose type has no set type yet get the default button display,
''' as its device does.
''' </summary>
Public Class ConfiguredSetButtonInsertBeginTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                        "Switch", "SetType", "SetTypeBySwitchType", "SetButton", "DirectoryLine", "DirectoryLineProperties", "AutomaticCallDistributionMember", "CallPickUpGroupMember", "IntercomGroupMember", "ConfiguredSetButton",
                        "SetButtonFeatures", "SwitchFeature", "SwitchFeatureCode", "SetButtonFeaturesDetailed", "SetButtonBFTN",
                        "SetMain", "NumberPlanListing", "NumberPlanMain", "NumberPlanSwitchAssociation", "PortDetail", "DirectoryNumberBySwitch", "NumberPlanSiteAssociation", "DirectoryNumberBySwitchAndSite",
                        "IntercomGroup", "CallPickUpGroup", "AutomaticCallDistributionGroup", "SwitchClassOfService", "ClassOfServiceName", "Switch_Class_Of_Restriction", "Class_Of_Restriction_Name", "SwitchSpeedDialGroup", "Switch_Line_Class_Code")
    End Sub

    <Fact>
    Public Sub ButtonsGetTheDefaultDisplay()
        ' Only a switch of type 1 is seeded. SetType and SetTypeBySwitchType stay empty, which is
        ' the case of a switch type with no set type.
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO Switch (GUID, Switch_Name, Switch_Type) VALUES (NEWID(), 'S1', 1)")
        Dim ms As New ModelState("ConfiguredSetButton.INSERT.BEGIN")

        ' No parameter is set on the model state before the dispatch.
        WinServiceController.TransferControl(ms, True, False)

        ' Only the presence of DisplayButtonProperties is checked, not its rows.
        Assert.True(DirectCast(ms.HashTable("DataSet"), DataSet).Tables.Contains("DisplayButtonProperties"))
    End Sub
End Class
