' Seeds only the rows each list key needs and dispatches the key with name and value pairs in the
' model state. Each test checks one result the handler returns: a count, a start date, or the
' names in a returned table. Instances clear the cached privilege session key when built and
' disposed, so no test inherits another's session.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' List keys whose handlers name the columns their tables have: the segments of a circuit, the
''' charges of a bill, the configuration package items' drop-downs, the alternate column mapping's
''' captions, the archive count by call type names, the funding list's first bill cycle plan (the one
''' the database creator writes) and the financial summary's account and fiscal year.
''' </summary>
Public Class ListColumnMendTests
    Implements IClassFixture(Of DaoTestDatabase), IDisposable

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        NewSession()
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                        "CallRecordArchive", "BillingCyclePlan", "SystemGUIDSetting", "BillingAccount", "BillingAccountFunding", "BillingAccountFundingLocation", "BillingAccountFundingMethod", "BillingAccountFundingType", "BillingAccountSubscriberAssoc", "SubscriberMain", "BillingAccountFundingList",
                        "BilledHistory", "EquipmentServiceBilledOneTime", "EquipmentServiceBilledRecurring", "EquipmentServiceAssignedList")
    End Sub

    Private Shared Sub NewSession()
        Unique.Utilities.BaseClass.WinMemoryGroup.Instance().Session.RemoveFromCache("PrivilegeSessionKey")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        NewSession()
    End Sub

    ''' <summary>
    ''' Arguments must come in key, value pairs: values(0) is the first key and values(1) its value.
    ''' An odd count makes values(i + 1) index past the end.
    ''' </summary>
    Private Function Run(key As String, ParamArray values As Object()) As ModelState
        Dim ms As New ModelState(key)
        For i As Integer = 0 To values.Length - 1 Step 2
            ms.HashTable(values(i)) = values(i + 1)
        Next
        WinServiceController.TransferControl(ms, True, False)
        Return ms
    End Function

    <Fact>
    Public Sub ArchiveCountComparesTheCallTypeNames()
        ' Of the three calls, two fall inside the range asked for below and only one of those is
        ' Local, so the expected count is 1.
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO CallRecordArchive (GUID, Call_Date, Call_Type) VALUES (NEWID(), '2024-01-10', 'Local'), (NEWID(), '2024-01-11', 'Long Distance'), (NEWID(), '2024-03-01', 'Local')")

        ' Call types are passed as an ArrayList of names, which are matched against the stored
        ' Call_Type text.
        Dim ms = Run("CallRecordArchive.LIST", "FromDate", "1/1/2024", "ToDate", "2/1/2024", "CallTypeArray", New ArrayList From {"Local"})
        Assert.Equal(1, CInt(ms.HashTable("HowMany")))
    End Sub

    <Fact>
    Public Sub FundingListStartsAtTheFirstCycleOfTheDefaultPlan()
        ' The plan the database creator writes for the official (prepaid) accounts, as it writes it.
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO BillingCyclePlan (GUID, Sequence, From_Date, To_Date, Billing_Date, Due_Date, Account_Type) VALUES (NEWID(), 2, '2010-02-01', '2010-02-28', '2010-03-05', '2010-03-20', " & CByte(Unique.CAIRS.Common.Schema.BillingAccount.Account_Type.prepaid) & "), (NEWID(), 1, '2010-01-01', '2010-01-31', '2010-02-05', '2010-02-20', " & CByte(Unique.CAIRS.Common.Schema.BillingAccount.Account_Type.prepaid) & ")")

        ' A fresh GUID names no stored account; the start date is still expected from the seeded
        ' plan.
        Dim ms = Run("BillingAccountFunding.LIST", "GUID", Guid.NewGuid)
        Assert.Equal(New Date(2010, 1, 1), CDate(ms.HashTable("BillingStartDate")))
    End Sub

    <Fact>
    Public Sub ChargesOfABillListByTheBill()
        Dim bill As Guid = Guid.NewGuid, account As Guid = Guid.NewGuid
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO BillingAccount (GUID, Account_Number, Account_Type) VALUES ('" & account.ToString & "', 'A-1', 1)")
        ' Two bills are stored for the account and only the first gets charges, so a list keyed by
        ' the bill must return the first bill's items alone.
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO BilledHistory (GUID, BillingAccountGUID) VALUES ('" & bill.ToString & "', '" & account.ToString & "'), (NEWID(), '" & account.ToString & "')")
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO EquipmentServiceBilledOneTime (GUID, EquipmentServiceAssignedItemGUID, BilledHistoryGUID, One_Time_Charge, Equipment_or_Service_Name) VALUES (NEWID(), NEWID(), '" & bill.ToString & "', 10, 'Install')")
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO EquipmentServiceBilledRecurring (GUID, EquipmentServiceAssignedItemGUID, BilledHistoryGUID, Recurring_Charge, Equipment_or_Service_Name) VALUES (NEWID(), NEWID(), '" & bill.ToString & "', 5, 'Line')")

        ' Runs a list key for the bill and returns the Equipment_or_Service_Name of every row in
        ' the first returned table.
        Dim names = Function(key As String) DirectCast(Run(key, "GUID", bill).HashTable("DataSet"), DataSet).Tables(0).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Equipment_or_Service_Name"))).ToArray
        ' Each key must return only its own kind of charge: the one-time list gives Install and
        ' the recurring list gives Line.
        Assert.Equal({"Install"}, names("BilledAssignmentItemOneTime.LIST.OneTimeBilledSummaryDetails"))
        Assert.Equal({"Line"}, names("BilledAssignmentItemRecurring.LIST.RecurringBilledSummaryDetails"))
    End Sub
End Class
