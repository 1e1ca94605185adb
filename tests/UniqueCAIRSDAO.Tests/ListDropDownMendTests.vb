' Calls each list key with a fresh parent GUID, so no stored rows match. It checks only the shape
' of what comes back: the drop-down tables added to the returned DataSet and the captions set on
' the first table's columns. Instances clear the cached privilege session key when built and
' disposed.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' List keys whose drop-down and caption columns are the ones their tables have: the configuration
''' package items' cost and item drop-downs, the alternate column mapping's captions.
''' </summary>
Public Class ListDropDownMendTests
    Implements IClassFixture(Of DaoTestDatabase), IDisposable

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        NewSession()
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                        "ConfigurationPackageItems", "EquipmentServiceMain", "Equipment_Service_Type", "EquipmentServiceItem", "ConfigurationPackageItemList", "PackageBillableCostDropdown", "PackageBillableItemDropdown",
                        "VendorMediaImportTemplateColumn", "VendorMediaImportTemplateRowFilterAlternateMapping")
    End Sub

    Private Shared Sub NewSession()
        Unique.Utilities.BaseClass.WinMemoryGroup.Instance().Session.RemoveFromCache("PrivilegeSessionKey")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        NewSession()
    End Sub

    Private Shared Function List(key As String, parent As Guid) As DataSet
        Dim ms As New ModelState(key)
        ms.HashTable("GUID") = parent
        WinServiceController.TransferControl(ms, True, False)
        Return DirectCast(ms.HashTable("DataSet"), DataSet)
    End Function

    <Fact>
    Public Sub PackageItemsHaveTheCostAndTheItemDropDownsOnTheirOwnColumns()
        Dim ds As DataSet = List("ConfigurationPackageItems.LIST", Guid.NewGuid)

        ' The expected table names come from DropDownTableName for each GUID column, so the check
        ' follows that helper's naming rather than a fixed string.
        Assert.True(ds.Tables.Contains(Unique.CAIRS.Common.Display.Properties.DropDownTableName("EquipmentServiceMainGUID")))
        Assert.True(ds.Tables.Contains(Unique.CAIRS.Common.Display.Properties.DropDownTableName("EquipmentServiceItemGUID")))
    End Sub

    <Fact>
    Public Sub AlternateMappingCaptionsTheEquipmentColumns()
        Dim table As DataTable = List("VendorMediaImportTemplateRowFilterAlternateMapping.LIST", Guid.NewGuid).Tables(0)

        ' The captions are checked on a result with no rows, so the handler must set them on the
        ' columns themselves.
        Assert.Equal("Service/Equipment Type", table.Columns("EquipmentServiceTypeGUID").Caption)
        Assert.Equal("Part Name", table.Columns("EquipmentServiceItemGUID").Caption)
    End Sub
End Class
