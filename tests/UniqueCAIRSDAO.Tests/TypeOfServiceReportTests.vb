' Checks the type of service summary key against seeded bills. Each test inserts billing accounts,
' billed history rows, a type of service and charges. It then builds an AND search group whose
' billed history and account values are quoted strings, puts the group under
' SearchController_SearchGroup and runs TypeOfServiceReport.LIST. Each test reads its result from
' the TypeServiceSummary table of the returned DataSet. The constructor and Dispose both clear the
' PrivilegeSessionKey from the in-process session, so each test starts and ends without a cached
' privilege entry.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' The type of service summary of a bill: its charges summed by type of service, from the assigned
''' equipment and the calls of the billing history guids and accounts in its search group.
''' </summary>
Public Class TypeOfServiceReportTests
    Implements IClassFixture(Of DaoTestDatabase), IDisposable

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        ' This can run before CoreManager.Value is set because NewSession goes to
        ' WinMemoryGroup.Instance() directly, not through the core manager.
        NewSession()
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                        "BillingAccount", "BilledHistory", "TypeOfService", "EquipmentServiceBilledOneTime", "EquipmentServiceBilledRecurring", "EquipmentServiceAssignedList",
                        "CallRecord", "SubscriberMain", "OrgData", "Switch", "UCE_CallTypes", "BilledAssignmentCallChargeDetail", "CallRecordList")
    End Sub

    Private Shared Sub NewSession()
        ' Removes the cached entry from the process-wide WinMemoryGroup session. The monitor,
        ' archive and settings classes here set the same key to Nothing instead.
        Unique.Utilities.BaseClass.WinMemoryGroup.Instance().Session.RemoveFromCache("PrivilegeSessionKey")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        NewSession()
    End Sub

    <Fact>
    Public Sub SummaryOfABillSumsItsChargesByTypeOfService()
        Dim bill As Guid = Guid.NewGuid, account As Guid = Guid.NewGuid, tos As Guid = Guid.NewGuid
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO BillingAccount (GUID, Account_Number, Account_Type) VALUES ('" & account.ToString & "', 'A-1', 1)")
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO BilledHistory (GUID, BillingAccountGUID, Bill_From_Date) VALUES ('" & bill.ToString & "', '" & account.ToString & "', '2024-01-01')")
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO TypeOfService (GUID, Type_Of_Service_Name, Type_Of_Service_ID, Description) VALUES ('" & tos.ToString & "', 'Voice', 'V1', 'Voice service')")
        ' Two one-time charges, 10 and 2.5, on the same bill and type of service. The summary must
        ' show one row with 10 + 2.5 = 12.5.
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO EquipmentServiceBilledOneTime (GUID, EquipmentServiceAssignedItemGUID, BilledHistoryGUID, One_Time_Charge, TypeOfServiceGUID) VALUES (NEWID(), NEWID(), '" & bill.ToString & "', 10, '" & tos.ToString & "'), (NEWID(), NEWID(), '" & bill.ToString & "', 2.5, '" & tos.ToString & "')")

        ' The search group as the key's input: the quoted billing history guids, then the accounts.
        Dim group As New Search.Group(Search.SearchOperator.AND)
        group.AddItemToSearch(New Search.Item("BilledHistoryGUID", "=", "'" & bill.ToString & "'", DbType.String, "", Search.SimpleSqlFunctionType.None))
        ' The Account_Number item carries the account's GUID, not its number "A-1"; the other two
        ' tests build it the same way.
        group.AddItemToSearch(New Search.Item("Account_Number", "=", "'" & account.ToString & "'", DbType.String, "", Search.SimpleSqlFunctionType.None))
        Dim ms As New ModelState("TypeOfServiceReport.LIST")
        ' The group is the only input besides the key name in this test, and no OrderByClause is
        ' set.
        ms.HashTable("SearchController_SearchGroup") = group
        WinServiceController.TransferControl(ms, True, False)

        ' Single throws unless the summary has exactly one row, so both charges must fall into one
        ' type-of-service row.
        Dim row As DataRow = DirectCast(ms.HashTable("DataSet"), DataSet).Tables("TypeServiceSummary").Rows.Cast(Of DataRow).Single
        ' TSDesc carries the type of service's Description ("Voice service"), not its name
        ' "Voice".
        Assert.Equal("Voice service", CStr(row("TSDesc")))
        Assert.Equal(12.5D, CDec(row("Charge")))
    End Sub

    <Fact>
    Public Sub EquipmentAndCallChargesOfEqualSumOnOneServiceAreBothCounted()
        Dim bill As Guid = Guid.NewGuid, account As Guid = Guid.NewGuid, tos As Guid = Guid.NewGuid
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO BillingAccount (GUID, Account_Number, Account_Type) VALUES ('" & account.ToString & "', 'A-2', 1)")
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO BilledHistory (GUID, BillingAccountGUID, Bill_From_Date) VALUES ('" & bill.ToString & "', '" & account.ToString & "', '2024-02-01')")
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO TypeOfService (GUID, Type_Of_Service_Name, Type_Of_Service_ID, Description) VALUES ('" & tos.ToString & "', 'Long distance', 'LD', 'Long distance')")
        ' The equipment charge is 10, and the call cost inserted below is also 10 on the same
        ' service. Equal amounts from the two sources are the point: the total must be 10 + 10 =
        ' 20, not 10.
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO EquipmentServiceBilledOneTime (GUID, EquipmentServiceAssignedItemGUID, BilledHistoryGUID, One_Time_Charge, TypeOfServiceGUID) VALUES (NEWID(), NEWID(), '" & bill.ToString & "', 10, '" & tos.ToString & "')")
        ' The call type "LD" is mapped to the type of service, which puts the CallRecord's cost
        ' under the same service as the equipment charge.
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO UCE_CallTypes (GUID, Call_Type, TypeOfServiceGUID) VALUES (NEWID(), 'LD', '" & tos.ToString & "')")
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO CallRecord (GUID, BilledHistoryGUID, Call_Type, Cost) VALUES (NEWID(), '" & bill.ToString & "', 'LD', 10)")

        Dim group As New Search.Group(Search.SearchOperator.AND)
        group.AddItemToSearch(New Search.Item("BilledHistoryGUID", "=", "'" & bill.ToString & "'", DbType.String, "", Search.SimpleSqlFunctionType.None))
        group.AddItemToSearch(New Search.Item("Account_Number", "=", "'" & account.ToString & "'", DbType.String, "", Search.SimpleSqlFunctionType.None))
        Dim ms As New ModelState("TypeOfServiceReport.LIST")
        ms.HashTable("SearchController_SearchGroup") = group
        WinServiceController.TransferControl(ms, True, False)

        ' The equipment's 10 and the call's 10 are two charges, not one.
        Dim row As DataRow = DirectCast(ms.HashTable("DataSet"), DataSet).Tables("TypeServiceSummary").Rows.Cast(Of DataRow).Single
        Assert.Equal(20D, CDec(row("Charge")))
    End Sub

    <Fact>
    Public Sub SummaryOfTwoBillsTakesBothGuidListsAndTheClientsOrder()
        Dim bill1 As Guid = Guid.NewGuid, bill2 As Guid = Guid.NewGuid, account1 As Guid = Guid.NewGuid, account2 As Guid = Guid.NewGuid, tos As Guid = Guid.NewGuid
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO BillingAccount (GUID, Account_Number, Account_Type) VALUES ('" & account1.ToString & "', 'A-3', 1), ('" & account2.ToString & "', 'A-4', 1)")
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO BilledHistory (GUID, BillingAccountGUID, Bill_From_Date) VALUES ('" & bill1.ToString & "', '" & account1.ToString & "', '2024-03-01'), ('" & bill2.ToString & "', '" & account2.ToString & "', '2024-03-01')")
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO TypeOfService (GUID, Type_Of_Service_Name, Type_Of_Service_ID, Description) VALUES ('" & tos.ToString & "', 'Data', 'D1', 'Data service')")
        ' Bill1 gets a charge of 3 and bill2 a charge of 7, both on one type of service, so only
        ' the account tells the two summary rows apart.
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO EquipmentServiceBilledOneTime (GUID, EquipmentServiceAssignedItemGUID, BilledHistoryGUID, One_Time_Charge, TypeOfServiceGUID) VALUES (NEWID(), NEWID(), '" & bill1.ToString & "', 3, '" & tos.ToString & "'), (NEWID(), NEWID(), '" & bill2.ToString & "', 7, '" & tos.ToString & "')")

        Dim group As New Search.Group(Search.SearchOperator.AND)
        ' With two bills, the value is a comma-separated list of quoted GUIDs. The accounts item
        ' on the next line is built the same way.
        group.AddItemToSearch(New Search.Item("BilledHistoryGUID", "=", "'" & bill1.ToString & "','" & bill2.ToString & "'", DbType.String, "", Search.SimpleSqlFunctionType.None))
        group.AddItemToSearch(New Search.Item("Account_Number", "=", "'" & account1.ToString & "','" & account2.ToString & "'", DbType.String, "", Search.SimpleSqlFunctionType.None))
        Dim ms As New ModelState("TypeOfServiceReport.LIST")
        ms.HashTable("SearchController_SearchGroup") = group
        ' The client's ORDER BY goes in through the HashTable. Ordering by Charge descending puts
        ' bill2's 7 ahead of bill1's 3.
        ms.HashTable("OrderByClause") = "ORDER BY Charge DESC"
        WinServiceController.TransferControl(ms, True, False)

        Dim rows = DirectCast(ms.HashTable("DataSet"), DataSet).Tables("TypeServiceSummary").Rows.Cast(Of DataRow).ToList
        ' A-4 (7) before A-3 (3) shows that both guid lists were used and that the client's order
        ' was applied to the summary.
        Assert.Equal({"A-4", "A-3"}, rows.Select(Function(r) CStr(r("Account_Number"))).ToArray)
    End Sub
End Class
