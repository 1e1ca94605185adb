' Checks that the Equipment/Services pane's list for a billed assignment returns a drop-down table
' of items with each item's ID and available quantity. The seed builds a chain with fixed GUIDs:
' type, main record, item, billed assignment, and an assigned item linking the assignment to the
' item. One request through the dispatcher then reads the drop-down out of the returned DataSet.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' The Equipment/Services pane's list (EquipmentServiceAssignedItem.LIST for a record's billed assignment, as
''' EquipmentOrServicesControl loads it): its item drop-down comes from the view EquipmentServiceItemDropdown.
''' </summary>
Public Class EquipmentServicesPaneTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        ' Passing the three views through WithSources creates every table and view they read, in
        ' dependency order, ahead of the views themselves.
        db.CreateTables({"User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                         "BilledAssignment", "TypeOfService", "Technician"}.
                        Concat({View.EquipmentServiceItemAssignedList.ViewNameShared, View.EquipmentServiceMainDropdown.ViewNameShared, View.EquipmentServiceItemDropdown.ViewNameShared}.SelectMany(AddressOf DaoTestDatabase.WithSources)).Distinct.ToArray)
    End Sub

    <Fact>
    Public Sub APaneWithAnAssignedItemOffersTheItemWithItsAvailableQuantity()
        ' Each row names an earlier row's GUID: main to type, item to main, and the assigned item
        ' to both the assignment and the item. The item has 4 available, and the assignment takes
        ' quantity 1.
        DaoTestDatabase.Execute(m_db.ConnectionString,
            "INSERT INTO Equipment_Service_Type (GUID, Equipment_Or_Service_Type, Return_Policy, Is_Service_Type, Allow_Cost_Adjustment, Inventory_Policy) VALUES ('e0000000-0000-4000-8000-000000000001', 'Phones', 0, 0, 0, 1);" &
            "INSERT INTO EquipmentServiceMain (GUID, Equipment_or_Service_Name, EquipmentServiceTypeGUID, One_Time_Cost, Recurring_Cost) VALUES ('e0000000-0000-4000-8000-000000000002', 'Handset', 'e0000000-0000-4000-8000-000000000001', 40, 5);" &
            "INSERT INTO EquipmentServiceItem (GUID, EquipmentServiceMainGUID, Equipment_or_Service_ID, Serial_Number, Total_Quantity_Available, Item_Status) VALUES ('e0000000-0000-4000-8000-000000000003', 'e0000000-0000-4000-8000-000000000002', 'HS-5006', 'SN-5006', 4, 0);" &
            "INSERT INTO BilledAssignment (GUID, Item_Number_or_Name, Item_Type) VALUES ('e0000000-0000-4000-8000-000000000004', '5006', 22);" &
            "INSERT INTO EquipmentServiceAssignedItem (GUID, BilledAssignmentGUID, EquipmentServiceItemGUID, Install_Date, Quantity) VALUES (NEWID(), 'e0000000-0000-4000-8000-000000000004', 'e0000000-0000-4000-8000-000000000003', '2026-12-01', 1)")
        Dim ms As New ModelState("EquipmentServiceAssignedItem.LIST")
        ' The GUID key names the billed assignment, not the item.
        ms.HashTable("GUID") = New Guid("e0000000-0000-4000-8000-000000000004")

        WinServiceController.TransferControl(ms, True, False)

        Assert.Null(ms.Exception)
        ' Single fails unless the drop-down holds exactly one row; the table is named DropDown_
        ' plus the column it feeds.
        Dim item As DataRow = DirectCast(ms.HashTable("DataSet"), DataSet).Tables("DropDown_EquipmentServiceItemGUID").Rows.Cast(Of DataRow).Single()
        ' The quantity is read as a Decimal and formatted with "0", so the seeded 4 compares as
        ' "4" whatever the column's scale. The expected 4 is Total_Quantity_Available as seeded,
        ' not reduced by the assigned 1.
        Assert.Equal({"HS-5006", "4"}, {CStr(item("DataVALUE")), CDec(item(View.EquipmentServiceItemDropdown.Fields.TotalQuantityAvailable.ToString)).ToString("0")})
    End Sub
End Class
