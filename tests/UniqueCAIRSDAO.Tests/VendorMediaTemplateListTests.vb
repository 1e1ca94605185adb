' Checks that listing disabled vendor media import templates keeps to the search group the caller
' supplies. Two vendors each get one disabled template, and the search group filters on the first
' vendor's GUID, so only that vendor's template may come back. The constructor sets up the core
' manager, logs out and creates the tables the listing reads. Dispose logs out again.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' The menu's list of vendor media import templates (ListTemplateDisabled), with the search group that
''' the menu's view item sends.
''' </summary>
Public Class VendorMediaTemplateListTests
    Implements IClassFixture(Of DaoTestDatabase), IDisposable

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        Unique.CAIRS.Common.Privileges.LogOut()
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                        "Vendor", "VendorMediaImportDelimeter", "Equipment_Service_Type", "UCE_CallTypes", "WorkFlowMain", "Vendor_Media_Import_Templates")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Unique.CAIRS.Common.Privileges.LogOut()
    End Sub

    <Fact>
    Public Sub TheDisabledTemplatesAreListedWithinTheSearchGroup()
        Dim carrier As Guid = Guid.NewGuid, other As Guid = Guid.NewGuid
        DaoTestDatabase.Execute(m_db.ConnectionString,
            $"INSERT INTO Vendor (GUID, Vendor_Name) VALUES ('{carrier}', 'Carrier'), ('{other}', 'Other') ; " &
            $"INSERT INTO Vendor_Media_Import_Templates (GUID, VendorGUID, Template_Name, Disabled) VALUES (NEWID(), '{carrier}', 'Old calls', 1), (NEWID(), '{other}', 'Other calls', 1)")
        Dim search As New Unique.Utilities.Search.Group(Unique.Utilities.Search.SearchOperator.[And])
        ' A single equality condition on VendorGUID, typed as a GUID, is the whole filter.
        search.AddItemToSearch(New Unique.Utilities.Search.Item("VendorGUID", "=", carrier, DbType.Guid))

        Dim ms As New ModelState("VendorMediaImportTemplate.LIST.ListTemplateDisabled")
        ms.HashTable("SearchController_SearchGroup") = search
        WinServiceController.TransferControl(ms, True, False)

        ' Asserting no exception first makes a failed dispatch show as such, instead of failing
        ' later when the data set is read.
        Assert.Null(ms.Exception)
        Dim rows = DirectCast(ms.HashTable("DataSet"), DataSet).Tables(0).Rows.Cast(Of DataRow)
        ' Exactly one row is expected. 'Other calls' is also disabled but belongs to the other
        ' vendor, so the search group must exclude it.
        Assert.Equal({"Old calls"}, rows.Select(Function(r) CStr(r("Template_Name"))))
    End Sub
End Class
