' Runs two menu list actions through a small helper and checks their first tables against seeded
' rows. One test seeds an equipment item assigned to a billed assignment and reads the summary
' grouped by Item_Type. The other seeds a billing account with one billed history row and runs the
' bill history list with no dates. The constructor creates every source table of the assigned
' inventory view and of PortalBalanceCombinedDetail, which the seeding SQL inserts into.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' The lists of the assigned inventory menu (FrmAssignedInvMenu: its grouped views load the summary list, whose totals
''' the form's summary row reads by AssignedInventoryFutureSummary's names) and of the billing history menu
''' (FrmBillHistoryMenu: BillExecution.LIST with no bill dates).
''' </summary>
Public Class BillingMenuListTests
    Implements IClassFixture(Of DaoTestDatabase), IDisposable

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        Unique.CAIRS.Common.Privileges.LogOut()
        db.CreateTables({"User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings"}.
                        Union(DaoTestDatabase.WithSources(View.AssignedInvReport.ViewNameShared)).Union(DaoTestDatabase.WithSources("PortalBalanceCombinedDetail")).ToArray)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Unique.CAIRS.Common.Privileges.LogOut()
    End Sub

    ''' <summary>
    ''' values holds alternating names and values for the hash table, so it must have an even length
    ''' or values(i + 1) runs out of range. The pair ("Summary_GroupByField", "Item_Type") sets one
    ''' entry, and no pairs set none.
    ''' </summary>
    Private Shared Function List(key As String, ParamArray values As Object()) As DataTable
        Dim ms As New ModelState(key)
        For i As Integer = 0 To values.Length - 1 Step 2
            ms.HashTable(values(i)) = values(i + 1)
        Next
        WinServiceController.TransferControl(ms, True, False)
        Return DirectCast(ms.HashTable("DataSet"), DataSet).Tables(0)
    End Function

    <Fact>
    Public Sub TheAssignedInventorySummaryCarriesTheTotalsTheMenuReads()
        DaoTestDatabase.Execute(m_db.ConnectionString,
            "INSERT INTO Equipment_Service_Type (GUID, Equipment_Or_Service_Type) VALUES ('a0000000-0000-4000-8000-000000000001', 'Phones');" &
            "INSERT INTO EquipmentServiceMain (GUID, Equipment_or_Service_Name, EquipmentServiceTypeGUID, One_Time_Cost, Recurring_Cost) VALUES ('a0000000-0000-4000-8000-000000000002', 'Desk phone', 'a0000000-0000-4000-8000-000000000001', 25, 7.5);" &
            "INSERT INTO EquipmentServiceItem (GUID, EquipmentServiceMainGUID, Equipment_or_Service_ID) VALUES ('a0000000-0000-4000-8000-000000000003', 'a0000000-0000-4000-8000-000000000002', 'PH-1');" &
            "INSERT INTO BilledAssignment (GUID, Item_Number_or_Name, Item_Type) VALUES ('a0000000-0000-4000-8000-000000000004', '5551234', 1);" &
            "INSERT INTO EquipmentServiceAssignedItem (GUID, BilledAssignmentGUID, EquipmentServiceItemGUID, Install_Date, Quantity) VALUES (NEWID(), 'a0000000-0000-4000-8000-000000000004', 'a0000000-0000-4000-8000-000000000003', '2024-05-01', 2)")

        ' One billed assignment grouped by Item_Type gives one summary row. Single() fails if the
        ' grouping yields none or several.
        Dim row As DataRow = List(Unique.CAIRS.Common.Actions.AssignedInventoryReportFuture.ListSummary, "Summary_GroupByField", View.AssignedInvReport.Fields.Item_Type.ToString).Rows.Cast(Of DataRow).Single()

        ' total reads a column by the Fields member's name, the name the form's summary row uses,
        ' and converts it to Decimal.
        Dim total = Function(f As View.AssignedInventoryFutureSummary.Fields) CDec(row(f.ToString))
        ' Expected totals: one account, one-time 25 and recurring 7.5 from the equipment row, and
        ' quantity 2 from the assigned item. The charges equal the single item's prices, not the
        ' prices times the quantity of 2.
        Assert.Equal({1D, 25D, 7.5D, 2D}, {total(View.AssignedInventoryFutureSummary.Fields.Account_Count), total(View.AssignedInventoryFutureSummary.Fields.Total_One_Time_Charges),
                                          total(View.AssignedInventoryFutureSummary.Fields.Total_Recurring_Charges), total(View.AssignedInventoryFutureSummary.Fields.Total_Quantity)})
    End Sub

    <Fact>
    Public Sub TheBillingHistoryListWithNoBillDatesShowsTheBills()
        DaoTestDatabase.Execute(m_db.ConnectionString,
            "INSERT INTO BillingAccount (GUID, Account_Number, Account_Type) VALUES ('b0000000-0000-4000-8000-000000000001', 'ACC-9', 0);" &
            "INSERT INTO BilledHistory (GUID, BillingAccountGUID, Bill_From_Date, Bill_To_Date) VALUES (NEWID(), 'b0000000-0000-4000-8000-000000000001', '2024-05-01', '2024-05-31')")

        ' No hash table entries are set, so the list runs with no bill dates and must still return
        ' the seeded bill.
        Dim rows = List(Unique.CAIRS.Common.Actions.BillExecution.List).Rows

        ' Single() holds because this is the only test that inserts into BilledHistory. The bill's
        ' end date comes back in Bill_To_Date.
        Assert.Equal(New Date(2024, 5, 31), CDate(rows.Cast(Of DataRow).Single()("Bill_To_Date")))
    End Sub
End Class
