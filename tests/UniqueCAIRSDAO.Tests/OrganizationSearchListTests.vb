' Checks that the organisation list in child mode returns only the active organisations one level
' below the selected one. Two org levels and three OrgData rows are seeded: a top organisation
' with one active and one inactive child. The list is requested through TransferControl with the
' top as both the active and the selected organisation, and the organisation names in the first
' result table are compared.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' The organisation manager's list (Maintenance.OrgListBySelection) reads the OrganizationSearch view by its
''' columns: the children of the selected organisation one level below it (parent GUID, level number), without
''' the inactive ones.
''' </summary>
Public Class OrganizationSearchListTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                        "CommandingOfficer", "ResourceManagerMain", "OrgLevel", "OrgData", "TCOMain", "OrganizationSearch")
    End Sub

    <Fact>
    Public Sub TheChildListHasTheActiveChildrenOfTheSelectedOrganization()
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO OrgLevel (GUID, LevelNumber, LevelName) VALUES (NEWID(), 0, 'Command'), (NEWID(), 1, 'Unit')")
        ' Both children point to the top through parentGUID and sit at level 1; only Inactive
        ' differs (0 and 1), so the inactive child tests the filter.
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO OrgData (GUID, parentGUID, Organization_Name, Organization_Level, Billing_Rollup, Inactive) VALUES " &
                                "('0a000000-0000-4000-8000-000000000001', NULL, 'Top', 0, 0, 0), " &
                                "('0a000000-0000-4000-8000-000000000002', '0a000000-0000-4000-8000-000000000001', 'Active child', 1, 0, 0), " &
                                "('0a000000-0000-4000-8000-000000000003', '0a000000-0000-4000-8000-000000000001', 'Inactive child', 1, 0, 1)")
        Dim top As New Guid("0a000000-0000-4000-8000-000000000001")
        Dim ms As New ModelState("Maintenance.OrgListBySelection")
        ms.HashTable("OrganizationManager_ActiveOrgGuid") = top
        ms.HashTable("OrganizationManager_SelectedOrgGuid") = top
        ms.HashTable("OrganizationManager_LoadOption") = Unique.CAIRS.Common.StateItems.OrganizationManager.LoadType.Child

        WinServiceController.TransferControl(ms, True, False)

        Assert.Null(ms.Exception)
        Dim names = DirectCast(ms.HashTable("DataSet"), DataSet).Tables(0).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Organization_Name"))).ToList()
        ' Exactly one name is expected, because the top is not its own child and the inactive
        ' child is left out.
        Assert.Equal({"Active child"}, names)
    End Sub
End Class
