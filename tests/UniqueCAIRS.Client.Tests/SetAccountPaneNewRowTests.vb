Imports System.Windows.Forms

''' <summary>
''' The set window's Account pane (BindAccountManagementByCallNumber on its grid) as a user edits a number's account
''' rows: the rows are BilledAssignmentAccount.LIST.CallNumber's, whose table holds BilledAssignmentAccounts' columns.
''' </summary>
Public Class SetAccountPaneNewRowTests

    ''' <summary>
    ''' A start date typed in an account row ends the number's earlier open account of the same charge type the day before.
    ''' </summary>
    <Fact>
    Public Sub AStartDateTypedInARowEndsTheEarlierOpenAccountOfItsChargeType()
        Dim ds As New DataSet
        Dim rows As DataTable = ds.Tables.Add("BilledAssignmentAccounts")
        rows.Columns.Add("GUID", GetType(Guid))
        rows.Columns.Add("BilledAssignmentGUID", GetType(Guid))
        rows.Columns.Add("ChargeType", GetType(Byte))
        For Each name As String In {"SiteGUID", "SubscriberGUID", "OrganizationGUID", "BillingAccountGUID"}
            rows.Columns.Add(name, GetType(Guid))
        Next
        rows.Columns.Add("Billing_Start_Date", GetType(DateTime))
        rows.Columns.Add("Billing_End_Date", GetType(DateTime))
        Dim billed As Guid = Guid.NewGuid
        Dim earlier As DataRow = rows.Rows.Add(Guid.NewGuid, billed, CByte(3), Guid.NewGuid, DBNull.Value, DBNull.Value, Guid.NewGuid, Today.AddDays(-30), DBNull.Value)
        rows.Rows.Add(Guid.NewGuid, billed, CByte(3), Guid.NewGuid, DBNull.Value, DBNull.Value, Guid.NewGuid, Today, DBNull.Value)
        rows.AcceptChanges()
        Dim chargeTypes As DataTable = ds.Tables.Add("DropDown_ChargeType")
        chargeTypes.Columns.Add("ValueKEY", GetType(Byte))
        chargeTypes.Columns.Add("DataVALUE", GetType(String))
        Dim model As New Unique.Utilities.ModelState("BilledAssignmentAccount.LIST.CallNumber")
        model.HashTable("DataSet") = ds

        Using f As New Form, grid As New CAIRS.GridControl With {.Dock = DockStyle.Fill}, pane As New CAIRS.UIHelper.Account.Binding.BindAccountManagementByCallNumber
            f.Controls.Add(grid)
            f.Show()
            pane.BilledAssignmentGuid = billed
            pane.InitializeLoadedData(grid, model)
            pane.FilterDisplay(billed)
            grid.UltraGrid.Rows(1).Cells("Billing_Start_Date").Value = Today.AddDays(-5)
        End Using

        Assert.Equal(Today.AddDays(-6), earlier("Billing_End_Date"))
    End Sub

End Class
