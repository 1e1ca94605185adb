' Checks the OUTER APPLY that MatchingCustomerAccount adds for the rejected view. It matches a
' billed assignment's item number to the given extension and keeps associations still billing at
' the call date. It excludes accounts with status 1 and exposes the result as
' MATCHACCOUNT.BillingAccountGUID.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.DAOCore

Public Class MatchingCustomerAccountTests

    Private Const SqlServerConnection As String = "Data Source=127.0.0.1,14330;Initial Catalog=CairsTest;User ID=sa;Password=x"

    <Fact>
    Public Sub OuterApplyMatchesExtensionToAccountAtDate()
        Dim bld = DAOFactory.CreateSqlServerDAOManager(SqlServerConnection).CreateCommandBuilder()
        Dim apply As New View.MatchingCustomerAccount
        apply.OuterApplyForRejectedView(bld, "Charge.Extension", "Charge.CallDate")
        Dim sql = bld.GetSqlForView

        Assert.StartsWith(" OUTER APPLY (SELECT BillingAccount.GUID AS BillingAccountGUID FROM BillingAccount INNER JOIN CustomerCodeAccountAssoc ON BillingAccount.GUID = CustomerCodeAccountAssoc.BillingAccountGUID", sql)
        Assert.Contains("BilledAssignment.Item_Number_or_Name=Charge.Extension", sql)
        ' A NULL billing end date counts as still billing.
        Assert.Contains("(CustomerCodeBilledAssignmentAssoc.Billing_End_Date IS NULL OR CustomerCodeBilledAssignmentAssoc.Billing_End_Date >= Charge.CallDate)", sql)
        Assert.Contains(" AND CustomerCodeAccountAssoc.Customer_Account_Status <> 1) AS MATCHACCOUNT", sql)
        Assert.Equal("MATCHACCOUNT.BillingAccountGUID", apply.Sch.Result.FnBillingAccountGUID)
    End Sub

End Class
