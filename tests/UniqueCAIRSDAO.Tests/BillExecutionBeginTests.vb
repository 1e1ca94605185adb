' Inserts one billing account, begins a bill for it, then sends a copy of the begun DataSet back
' with the current-balance-only flag. The begun bill must have a billed date and a due date 15
' days after its bill-to date, and the balance run must return a zero balance and write no
' billed-history row. Privileges are logged out before and after, so each test starts signed out.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' The account's current balance screen (FrmBillingAccountCurrentBalance): it begins a bill for the
''' account (BillExecution.INSERT.BEGIN with the account's GUID) and runs it for the balance only.
''' </summary>
Public Class BillExecutionBeginTests
    Implements IClassFixture(Of DaoTestDatabase), IDisposable

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        Unique.CAIRS.Common.Privileges.LogOut()
        ' The begin and balance actions read from all these tables, so each must exist even when
        ' empty.
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "Switch", "UserSettings",
                        "BillingAccount", "BilledHistory", "BillingCyclePlan", "BillingAccountAdjustment", "BillingAccountFunding", "BilledAssignment", "EquipmentServiceAssignedItem", "EquipmentServiceBilledRecurring", "BilledAssignmentAccounts", "Work_Order_Main", "BilledAssignmentBACAssoc", "BillingAccountSiteAssoc", "OrgData", "BillingAccountOrgAssoc", "OrgTCOAssoc", "TCODirectAccountAssoc",
                        "BillingAccountSubscriberAssoc", "SubscriberMain", "BillingAccountCategory", "BilledHistoryCertifyAssoc", "AccountStatusManagement", "AcctPaymentsAndAdjustments", "SubscriberMainView", "AccountByTCODirectAssoc", "AccountByTCOOrgAssoc", "AccountByTCOAndSubscriber",
                        "AccountConsolidatedList", "PortalCurrentChargesTotal", "PortalBalanceCombinedDetail", "PortalConsolidatedCharges", "AcctLastBillProcessed", "AcctTotalPaymentAdjustment", "AcctBalanceAndPendingPayment", "AccountDaysPastDue", "AccountOverdueBalance")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Logs out again so privileges do not carry into the next test class.
        Unique.CAIRS.Common.Privileges.LogOut()
    End Sub

    <Fact>
    Public Sub BegunBillIsDueAfterItsPeriodAndGivesTheBalance()
        Dim account As Guid = Guid.NewGuid
        ' The account allows all three charge kinds, so nothing is excluded by those flags.
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO BillingAccount (GUID, Account_Number, Allow_Call_Charges, Allow_One_Time_Charges, Allow_Recurring_Charges, Account_Type, Mission_Funded, Mail_Delivery_Preference, EMail_Delivery_Preference) VALUES ('" & account.ToString & "', 'ACC-300', 1, 1, 1, 0, 0, 0, 0)")
        Dim begin As New ModelState("BillExecution.INSERT.BEGIN")
        ' The begin action finds the account by the GUID key.
        begin.HashTable("GUID") = account

        WinServiceController.TransferControl(begin, True, False)

        Dim bill As DataRow = DirectCast(begin.HashTable("DataSet"), DataSet).Tables(0).Rows(0)
        ' With no cycle plan inserted, the due date is checked only against the bill-to date: 15
        ' days after it.
        Assert.Equal(CDate(bill("Bill_To_Date")).AddDays(15), CDate(bill("Due_Date")))
        Assert.False(IsDBNull(bill("Billed_Date")))
        Dim balance As New ModelState("BillExecution.INSERT")
        ' With this flag the run only works out the balance; the assertion on BilledHistory checks
        ' nothing was stored.
        balance.HashTable("BillExecution_ReturnCurrentBalanceOnly") = True
        ' Copy gives the balance run its own DataSet, so the begun model's data is left as it was.
        balance.HashTable("DataSet") = DirectCast(begin.HashTable("DataSet"), DataSet).Copy

        WinServiceController.TransferControl(balance, True, False)

        Assert.Null(balance.Exception)
        ' No adjustments, fundings or charges were inserted, so the balance comes out 0.
        Assert.Equal(0D, CDec(DirectCast(balance.HashTable("DataSet"), DataSet).Tables(0).Rows(0)("Current_Balance")))
        Assert.Equal(0, CInt(DaoTestDatabase.Execute(m_db.ConnectionString, "SELECT COUNT(*) FROM BilledHistory")))
    End Sub
End Class
