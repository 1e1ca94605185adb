' Inserts an account, two consecutive billing cycle plans and one adjustment of 40, then runs two
' bills one after the other through RunBill. The second bill must start the day after the first
' plan ends and carry the first bill's 40 as its previous balance. Dates are built from today, so
' the plans always bracket the day the test runs. Privileges are logged out before and after each
' test.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' The account's bill screen (Frm_BillExecute): it begins a bill for the account (BillExecution.INSERT.BEGIN
''' with the account's GUID) and runs it (the begun model, BillExecution.INSERT); the next bill follows it.
''' </summary>
Public Class BillExecutionSecondBillTests
    Implements IClassFixture(Of DaoTestDatabase), IDisposable

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        Unique.CAIRS.Common.Privileges.LogOut()
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "Switch", "UserSettings",
                        "BillingAccount", "BilledHistory", "BillingCyclePlan", "BillingAccountAdjustment", "BillingAccountFunding", "BilledAssignment", "EquipmentServiceAssignedItem", "EquipmentServiceBilledRecurring", "BilledAssignmentAccounts", "Work_Order_Main", "BilledAssignmentBACAssoc", "BillingAccountSiteAssoc", "OrgData", "BillingAccountOrgAssoc", "OrgTCOAssoc", "TCODirectAccountAssoc",
                        "BillingAccountSubscriberAssoc", "SubscriberMain", "BillingAccountCategory", "BilledHistoryCertifyAssoc", "AccountStatusManagement", "AcctPaymentsAndAdjustments", "SubscriberMainView", "AccountByTCODirectAssoc", "AccountByTCOOrgAssoc", "AccountByTCOAndSubscriber")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Unique.CAIRS.Common.Privileges.LogOut()
    End Sub

    ''' <summary>
    ''' The same model goes through both transfers: first the begin, then the run of the begun bill.
    ''' </summary>
    Private Function RunBill(account As Guid) As ModelState
        Dim model As New ModelState("BillExecution.INSERT.BEGIN")
        model.HashTable("GUID") = account
        WinServiceController.TransferControl(model, True, False)
        ' Run Bill sends the begun model again: its key is now BillExecution.INSERT.
        WinServiceController.TransferControl(model, True, False)
        Return model
    End Function

    <Fact>
    Public Sub NextBillFollowsACompletedBillAndCarriesItsBalance()
        Dim account As Guid = Guid.NewGuid
        ' Formats a date as a quoted yyyy-MM-dd literal for the SQL text.
        Dim d As Func(Of Date, String) = Function(x) "'" & x.ToString("yyyy-MM-dd") & "'"
        Dim today As Date = Date.Today
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO BillingAccount (GUID, Account_Number, Allow_Call_Charges, Allow_One_Time_Charges, Allow_Recurring_Charges, Account_Type, Mission_Funded, Mail_Delivery_Preference, EMail_Delivery_Preference) VALUES ('" & account.ToString & "', 'ACC-301', 1, 1, 1, 0, 0, 0, 0)")
        ' Plan 1 runs from the first of this month to today, plan 2 from tomorrow to a month on.
        ' If today is the 10th, plan 1 covers the 1st to the 10th, billed the 15th and due the
        ' 30th, and plan 2 starts on the 11th.
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO BillingCyclePlan (GUID, Sequence, From_Date, To_Date, Billing_Date, Due_Date, Account_Type) VALUES (NEWID(), 1, " & d(today.AddDays(1 - today.Day)) & ", " & d(today) & ", " & d(today.AddDays(5)) & ", " & d(today.AddDays(20)) & ", 0), (NEWID(), 2, " & d(today.AddDays(1)) & ", " & d(today.AddMonths(1)) & ", " & d(today.AddMonths(1).AddDays(5)) & ", " & d(today.AddMonths(1).AddDays(20)) & ", 0)")
        ' Dated today, so the 40 falls inside plan 1 and is billed by the first bill.
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO BillingAccountAdjustment (GUID, BillingAccountGUID, Adjustment_Amount, Adjustment_Date) VALUES (NEWID(), '" & account.ToString & "', 40, " & d(today) & ")")
        ' The first bill must finish without an exception before the second is begun.
        Assert.Null(RunBill(account).Exception)

        ' The second bill is begun after the first has completed, so it follows on with plan 2.
        Dim second As ModelState = RunBill(account)

        Assert.Null(second.Exception)
        ' The second bill starts tomorrow, and its previous balance is the 40 carried from the
        ' first bill.
        Assert.Equal(40D, CDec(DaoTestDatabase.Execute(m_db.ConnectionString, "SELECT Previous_Balance FROM BilledHistory WHERE Bill_From_Date = " & d(today.AddDays(1)))))
    End Sub
End Class
