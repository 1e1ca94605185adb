' Fills one billing account category, one billing cycle plan, two accounts in that category, their
' status history and three billed-history rows, then runs the bill delivery list action and checks
' its summary. Table names are taken from the schema classes, so the inserts follow whatever names
' those classes give. An account whose latest status row has status 2 is left out of the count,
' while one whose status 2 was followed by a later status 1 is kept.
Imports S = Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' A handler brought into the build: the bill delivery summary (BillDelivery.LIST) through the
''' in-process dispatcher.
''' </summary>
Public Class BillDeliveryHandlerTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "Switch", "UserSettings",
                        New S.BilledHistory().TableName, New S.BillingCyclePlan().TableName, New S.BillingAccount().TableName, New S.BillingAccountCategory().TableName,
                        New S.BillingAccountFolderAssoc().TableName, New S.BilledHistoryFolderAssoc().TableName, New S.AccountStatusManagement().TableName, New S.Address().TableName)
    End Sub

    <Fact>
    Public Sub SummaryCountsTheBillsOfEachCycleAndCategoryLeavingOutAccountsWhoseLatestStatusIsClosed()
        Dim category As Guid = Guid.NewGuid, plan As Guid = Guid.NewGuid
        Dim reopened As Guid = Guid.NewGuid, closed As Guid = Guid.NewGuid
        ' Execute fills the placeholders with String.Format: {0} is the table, {1} the GUID.
        Execute("INSERT INTO [{0}] (GUID, Category) VALUES ('{1}', 'Residential')", New S.BillingAccountCategory().TableName, category)
        Execute("INSERT INTO [{0}] (GUID, Sequence, Billing_Date, Due_Date) VALUES ('{1}', 1, '2026-03-05', '2026-03-25')", New S.BillingCyclePlan().TableName, plan)
        For Each account As Guid In {reopened, closed}
            ' {1} is used twice, so each account number is the account's own GUID as text.
            Execute("INSERT INTO [{0}] (GUID, Account_Number, CategoryGUID) VALUES ('{1}', '{1}', '{2}')", New S.BillingAccount().TableName, account, category)
        Next
        ' Closed once, then reopened: its newest status row decides.
        AddStatus(reopened, 2, "2026-01-01")
        ' This later applied date makes status 1 the newest row for the reopened account.
        AddStatus(reopened, 1, "2026-02-01")
        AddStatus(closed, 2, "2026-02-01")
        ' Three bills: two for the reopened account, one for the closed one.
        For Each account As Guid In {reopened, reopened, closed}
            Execute("INSERT INTO [{0}] (GUID, BillingAccountGUID, BillingCyclePlanGUID) VALUES ('{1}', '{2}', '{3}')", New S.BilledHistory().TableName, Guid.NewGuid, account, plan)
        Next

        Dim ms As New ModelState("BillDelivery.LIST")
        WinServiceController.TransferControl(ms, True, False)
        Assert.Null(ms.Exception)

        Dim rows As DataTable = DirectCast(ms.HashTable("DataSet"), DataSet).Tables(0)
        ' One plan and one category give one summary row.
        Assert.Equal(1, rows.Rows.Count)
        ' Only the reopened account's two bills count; the closed account's one bill is left out,
        ' so 2, not 3.
        Assert.Equal(2L, CLng(rows.Rows(0)("Bills")))
        ' Fn gives the column name the summary uses for the category field.
        Assert.Equal("Residential", CStr(rows.Rows(0)(New S.BillingAccountCategory().Fn(S.BillingAccountCategory.Fields.Category, False))))
    End Sub

    Private Sub AddStatus(account As Guid, status As Integer, applied As String)
        ' The same date fills both Date_Requested and Date_Applied.
        Execute("INSERT INTO [{0}] (GUID, BillingAccountGUID, Status, Date_Requested, Date_Applied) VALUES ('{1}', '{2}', {3}, '{4}', '{4}')", New S.AccountStatusManagement().TableName, Guid.NewGuid, account, status, applied)
    End Sub

    Private Sub Execute(sql As String, ParamArray args As Object())
        DaoTestDatabase.Execute(m_db.ConnectionString, String.Format(sql, args))
    End Sub

End Class
