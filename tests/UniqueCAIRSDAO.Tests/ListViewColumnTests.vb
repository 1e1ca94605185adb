' Dispatches four list keys whose handlers sort or sum by columns, then checks the order, the
' totals or the returned table name. The constructor clears the cached session, installs the core
' manager and creates the long set of tables these lists read. Dispose clears the session again.
' List sends name/value pairs and fails the test on any exception the dispatcher recorded. Bill
' inserts a billed-history row for a cycle plan and fiscal year.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' Lists whose handlers sorted or summed by columns their views lack (the database answered "Invalid
''' column name"): the bill certification periods, the billed equipment and service summary, the
''' multiline hunt groups and a switch's speed dial groups.
''' </summary>
Public Class ListViewColumnTests
    Implements IClassFixture(Of DaoTestDatabase), IDisposable

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        ' Same session reset the other list classes perform, done inline here.
        Unique.Utilities.BaseClass.WinMemoryGroup.Instance().Session.RemoveFromCache("PrivilegeSessionKey")
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                        "BillingCyclePlan", "BilledHistory", "BilledHistoryCertifyAssoc", "EquipmentServiceBilledOneTime", "EquipmentServiceBilledRecurring",
                        "BillingCertifiedPeriodList", "BillSummaryOfOneTimeCharges", "BillSummaryOfRecurringCharges", "BillSummaryRecurringAndOneTimeCharges",
                        "Assignment", "CrossConnect", "CrossJack", "BillingAccount", "OrgData", "BilledAssignment", "BilledAssignmentAccounts", "Building", "BuildingEmergencyResponseLocation", "SetTypeBySwitchType", "ClassOfServiceName",
                        "SubscriberMain", "TCOMain", "DirectoryLine", "DirectoryLineProperties", "SetButton", "NetworkDevicePort", "NumberPlanListing", "OrgTCOAssoc", "PortDetail", "CrossNetworkDevicePort", "SetMain", "SetType",
                        "SpeedDialGroup", "Switch", "Switch_Class_Of_Restriction", "Class_Of_Restriction_Name", "SwitchClassOfService", "SwitchHuntGroup", "SwitchHuntGroupMember",
                        "Connectivity", "PrimaryBtnNumberOnConfSet", "PrimaryNumberOnSet", "SubscribersTCOResolved", "SetManagement", "SetManagementList", "MultilineHuntGroupManagment", "SpeedDialGroupManagement")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Unique.Utilities.BaseClass.WinMemoryGroup.Instance().Session.RemoveFromCache("PrivilegeSessionKey")
    End Sub

    ''' <summary>
    ''' Values are name, value pairs; an odd count makes values(i + 1) throw
    ''' IndexOutOfRangeException.
    ''' </summary>
    Private Function List(key As String, ParamArray values As Object()) As DataTable
        Dim ms As New ModelState(key)
        For i As Integer = 0 To values.Length - 1 Step 2
            ms.HashTable(values(i)) = values(i + 1)
        Next
        WinServiceController.TransferControl(ms, True, False)
        ' Checked before the DataSet is read, so an error the dispatcher records, such as an
        ' invalid column name, fails here with the exception shown.
        Assert.Null(ms.Exception)
        Return DirectCast(ms.HashTable("DataSet"), DataSet).Tables(0)
    End Function

    Private Sub Bill(plan As Guid, fiscalYear As String)
        ' Each call bills a fresh random account, so several calls on one plan give several rows
        ' for the same period.
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO BilledHistory (GUID, BillingAccountGUID, BillingCyclePlanGUID, Fiscal_Year) VALUES (NEWID(), NEWID(), '" & plan.ToString & "', '" & fiscalYear & "')")
    End Sub

    <Fact>
    Public Sub CertificationPeriodsListNewestFirst()
        Dim older As Guid = Guid.NewGuid, newer As Guid = Guid.NewGuid
        ' older has Sequence 1 and the earlier month, newer has Sequence 2 and the later month,
        ' and both share Account_Type 1.
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO BillingCyclePlan (GUID, Sequence, From_Date, To_Date, Account_Type) VALUES ('" & older.ToString & "', 1, '2024-10-01', '2024-10-31', 1), ('" & newer.ToString & "', 2, '2024-11-01', '2024-11-30', 1)")
        Bill(older, "2025")
        Bill(newer, "2025")

        Dim periods As DataTable = List("BillingCertifiedBills.LIST.Period")

        ' Both plans are billed in the same fiscal year 2025, so the newest-first order cannot
        ' come from Fiscal_Year.
        Assert.Equal({newer, older}, periods.Rows.Cast(Of DataRow).Select(Function(r) CType(r("GUID"), Guid)).ToArray)
    End Sub

    <Fact>
    Public Sub EquipmentSummarySumsTheChargesOfEachMonth()
        Dim plan As Guid = Guid.NewGuid, bill As Guid = Guid.NewGuid
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO BillingCyclePlan (GUID, Sequence, From_Date, To_Date, Account_Type) VALUES ('" & plan.ToString & "', 3, '2023-12-01', '2023-12-31', 0)")
        ' One bill on the plan. The charges below both point at it, so they fall in the same
        ' fiscal year and month.
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO BilledHistory (GUID, BillingAccountGUID, BillingCyclePlanGUID, Fiscal_Year) VALUES ('" & bill.ToString & "', NEWID(), '" & plan.ToString & "', '2024')")
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO EquipmentServiceBilledOneTime (GUID, EquipmentServiceAssignedItemGUID, BilledHistoryGUID, One_Time_Charge, Quantity, Equipment_or_Service_Name) VALUES (NEWID(), NEWID(), '" & bill.ToString & "', 30, 1, 'Line')")
        ' The recurring line is 12.5 at quantity 2, beside a one-time charge of 30 at quantity 1.
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO EquipmentServiceBilledRecurring (GUID, EquipmentServiceAssignedItemGUID, BilledHistoryGUID, Recurring_Charge, Quantity, Equipment_or_Service_Name, Bill_From_Date, Bill_To_Date) VALUES (NEWID(), NEWID(), '" & bill.ToString & "', 12.5, 2, 'Line', '2023-12-01', '2023-12-31')")

        ' Grouping by Fiscal_Year,Fiscal_Month gives a single row for the single bill. Single()
        ' fails on zero or several rows.
        Dim summary As DataRow = List("BillingEquipmentAndServiceSummary.LIST.Summary", "Summary_GroupByField", "Fiscal_Year,Fiscal_Month").Rows.Cast(Of DataRow).Single

        ' Expected totals: one-time 30, recurring 12.5, quantity 1 + 2 = 3. The recurring total is
        ' the stored charge, not multiplied by its quantity.
        Assert.Equal({30D, 12.5D, 3D}, {CDec(summary("Total_One_Time_Charge")), CDec(summary("Total_Recurring_Charge")), CDec(summary("Total_Quantity"))})
    End Sub

    <Fact>
    Public Sub HuntGroupsList()
        ' No rows are seeded. The check is that the query runs without error and the result table
        ' carries the list's name.
        Dim groups As DataTable = List("MultilineHuntGroupManagment.LIST")

        Assert.Equal("MultilineHuntGroupManagment", groups.TableName)
    End Sub

    <Fact>
    Public Sub ASwitchsSpeedDialGroupsList()
        ' Frm_SwitchMain's speed dial groups list asks for the groups of its switch.
        Dim groups As DataTable = List("SpeedDialGroupManagement.LIST", "GUID", Guid.NewGuid)

        ' The random switch GUID matches nothing, so success and the table name are all that is
        ' checked.
        Assert.Equal("SpeedDialGroupManagement", groups.TableName)
    End Sub
End Class
