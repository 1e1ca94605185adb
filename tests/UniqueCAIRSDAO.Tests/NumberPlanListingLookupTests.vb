' Checks that the number lookup finds a listing whose plan is tied to a site and to no switch,
' when the request names a site and a number but no switch. The test seeds a plan, its site
' association and one listing, then sends a ModelState through
' WinServiceController.TransferControl. It reads the listing GUIDs back from the DataSet that the
' call leaves in the state.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' The number lookup of a set's button (NumberPlanListing.SELECT.GetNumberGuidBySiteAndSwitch): the
''' listing of a number at a site, on the given switch or, without one, on none.
''' </summary>
Public Class NumberPlanListingLookupTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        ' Distinct drops any table name given both by the list and by
        ' WithSources("DirectoryNumberBySwitchAndSite"), so each table is created once.
        db.CreateTables({"User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                         "NumberPlanMain", "NumberPlanSiteAssociation", "NumberPlanSwitchAssociation"}.Concat(DaoTestDatabase.WithSources("DirectoryNumberBySwitchAndSite")).Distinct.ToArray)
    End Sub

    <Fact>
    Public Sub ANumberOnNoSwitchIsFoundWhenTheSetHasNoSwitch()
        Dim site As Guid = Guid.NewGuid, plan As Guid = Guid.NewGuid, listing As Guid = Guid.NewGuid
        ' The placeholders are {0} the site, {1} the plan, {2} the listing and {3} a fresh GUID
        ' for the site association. No NumberPlanSwitchAssociation row is written, which is what
        ' makes this the no-switch case.
        Dim sql As String = "INSERT INTO NumberPlanMain (GUID) VALUES ('{1}');" &
                            "INSERT INTO NumberPlanSiteAssociation (GUID, NumberPlanGUID, SiteGUID) VALUES ('{3}', '{1}', '{0}');" &
                            "INSERT INTO NumberPlanListing (GUID, NumberPlanGUID, Directory_Number, Number_Type) VALUES ('{2}', '{1}', '5550101', 0)"
        DaoTestDatabase.Execute(m_db.ConnectionString, String.Format(sql, site, plan, listing, Guid.NewGuid))
        Dim ms As New ModelState("NumberPlanListing.SELECT.GetNumberGuidBySiteAndSwitch")
        ms.HashTable("Site_GUID") = site
        ms.HashTable("Directory_Main") = "5550101"
        ms.HashTable("SubAction") = "DirectoryNumberLookup.LIST.Assigned"

        WinServiceController.TransferControl(ms, True, False)

        Dim found As DataTable = DirectCast(ms.HashTable("DataSet"), DataSet).Tables("DirectoryNumberBySwitchAndSite")
        Assert.Equal({listing}, found.Rows.Cast(Of DataRow).Select(Function(r) CType(r("GUID"), Guid)).ToArray())
    End Sub

End Class
