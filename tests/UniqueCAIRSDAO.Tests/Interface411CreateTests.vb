' Seeds one site with a set, a button, a directory line and its number, and a subscriber. A
' listing links that line to the subscriber. The test then asks the create key to build the
' interface for that site with one mapped column. The handler reads the template, its sites and
' its mapped columns from one DataSet by table name, and returns the built rows under the
' DataTable entry. The mapped value must be the subscriber's last name, so the column is resolved
' through the listing to its subscriber.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' A 411 interface made from a template (Interface411.UPDATE.CREATEINTERFACE): the published
''' directory lines of the template's sites, with the columns the template maps.
''' </summary>
Public Class Interface411CreateTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                        "CrossConnect", "Building", "SetMain", "SetButton", "DirectoryLine", "NumberPlanListing", "NumberPlanMain", "DirectoryLineProperties", "Assignment", "DirectoryLineListings", "SubscriberMain")
    End Sub

    <Fact>
    Public Sub AColumnOfTheListingSubscriberComesFromThatSubscriber()
        Dim site As Guid = Guid.NewGuid, setId As Guid = Guid.NewGuid, button As Guid = Guid.NewGuid, line As Guid = Guid.NewGuid
        Dim listing As Guid = Guid.NewGuid, plan As Guid = Guid.NewGuid, props As Guid = Guid.NewGuid, subscriber As Guid = Guid.NewGuid
        ' Placeholders are filled in argument order: {0} site, {1} set, {2} button, {3} line, {4}
        ' listing number, {5} plan, {6} properties, {7} subscriber. Two fresh GUIDs fill {8}, the
        ' assignment, and {9}, the listing link.
        Dim sql As String = "INSERT INTO Site (GUID, Site) VALUES ('{0}', 'North');" &
                            "INSERT INTO SetMain (GUID, SiteGUID) VALUES ('{1}', '{0}');" &
                            "INSERT INTO SetButton (GUID, SetGUID) VALUES ('{2}', '{1}');" &
                            "INSERT INTO NumberPlanMain (GUID) VALUES ('{5}');" &
                            "INSERT INTO NumberPlanListing (GUID, NumberPlanGUID, Directory_Number, Number_Type) VALUES ('{4}', '{5}', '5550101', 0);" &
                            "INSERT INTO DirectoryLineProperties (GUID) VALUES ('{6}');" &
                            "INSERT INTO DirectoryLine (GUID, SetButtonGUID, NumberPlanListingGUID, DirLinePropsGUID, Publishing) VALUES ('{3}', '{2}', '{4}', '{6}', 0);" &
                            "INSERT INTO Assignment (GUID, SetGUID) VALUES ('{8}', '{1}');" &
                            "INSERT INTO SubscriberMain (GUID, SiteGUID, Last_Name) VALUES ('{7}', '{0}', 'Smith');" &
                            "INSERT INTO DirectoryLineListings (GUID, DirectoryLineGUID, SubscriberGUID) VALUES ('{9}', '{3}', '{7}')"
        DaoTestDatabase.Execute(m_db.ConnectionString, String.Format(sql, site, setId, button, line, listing, plan, props, subscriber, Guid.NewGuid, Guid.NewGuid))

        Dim ds As New DataSet
        Dim template As DataTable = ds.Tables.Add(Unique.CAIRS.Common.Schema.Interface411.TblName)
        template.Columns.Add("GUID", GetType(Guid))
        template.Columns.Add("Use_Phone_Book", GetType(Boolean))
        template.Rows.Add(Guid.NewGuid, False)
        Dim sites As DataTable = ds.Tables.Add(Unique.CAIRS.Common.Schema.Interface411SiteAssoc.TblName)
        sites.Columns.Add("SiteGUID", GetType(Guid))
        ' Only the seeded site is associated with the template, so the built rows come from its
        ' lines alone.
        sites.Rows.Add(site)
        Dim columns As DataTable = ds.Tables.Add("Interface_411_Custom_Table")
        For Each name As String In {"Table_Name", "Field_Name", "Custom_Name"}
            columns.Columns.Add(name)
        Next
        ' Columns are given as table, field and custom name; the built table is read below by the
        ' field name Last_Name.
        columns.Rows.Add("TnListingSubcriber", "Last_Name", "Listing Name")
        Dim ms As New ModelState("Interface411.UPDATE.CREATEINTERFACE")
        ms.HashTable("DataSet") = ds

        WinServiceController.TransferControl(ms, True, False)

        Dim made As DataTable = DirectCast(ms.HashTable("DataTable"), DataTable)
        ' Comparing with a one-item array checks both that exactly one line was built and that its
        ' value came from the linked subscriber.
        Assert.Equal({"Smith"}, made.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Last_Name"))).ToArray())
    End Sub

End Class
