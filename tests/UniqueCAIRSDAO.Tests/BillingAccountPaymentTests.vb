Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' A payment added on a billing account's payments list (001 FrmFundingDeposit) and saved as the list's tree sends it:
''' the list's changes (BillingAccountFundingList) with the insert action and the list's display key for the save.
''' </summary>
Public Class BillingAccountPaymentTests
    Implements IClassFixture(Of DaoTestDatabase), IDisposable

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        Unique.CAIRS.Common.Privileges.LogOut()
        ' The table names are the display and user tables plus every source of the funding list
        ' view. Union joins the two lists and drops any name that appears twice.
        db.CreateTables({"User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                         "BillingCyclePlan", "SystemGUIDSetting"}.Union(DaoTestDatabase.WithSources(View.BillingAccountFundingList.ViewNameShared)).ToArray)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Unique.CAIRS.Common.Privileges.LogOut()
    End Sub

    <Fact>
    Public Sub APaymentAddedOnTheListIsStoredOnceWithItsOwnKeyAndTheAccount()
        Dim account As New Guid("c0000000-0000-4000-8000-000000000001")
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO BillingCyclePlan (GUID, Sequence, From_Date, To_Date, Billing_Date, Due_Date, Account_Type) VALUES (NEWID(), 1, '2024-05-01', '2024-05-31', '2024-06-01', '2024-06-15', 1)")
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO BillingAccount (GUID, Account_Number, Account_Type, Allow_Call_Charges, Allow_One_Time_Charges, Allow_Recurring_Charges) VALUES ('" & account.ToString & "', 'ACC-1', 1, 1, 1, 1)")
        Dim list As New ModelState(Unique.CAIRS.Common.Actions.BillingAccountFunding.List)
        list.HashTable("GUID") = account
        WinServiceController.TransferControl(list, True, False)
        Dim ds As DataSet = DirectCast(list.HashTable("DataSet"), DataSet)
        Dim payment As DataRow = ds.Tables(0).NewRow
        Dim key As Guid = Guid.NewGuid
        payment("GUID") = key
        payment("BillingAccountGUID") = account
        payment("Invoice_Number") = "R-1"
        payment("Received_Date") = New Date(2024, 5, 2)
        payment("Net_Payment") = 25.5D
        ds.Tables(0).Rows.Add(payment)
        Dim insert As New ModelState(Unique.CAIRS.Common.Actions.BillingAccountFunding.Insert)
        ' GetChanges(Added) sends only the new row, not the rows the list loaded.
        insert.HashTable("DataSet") = ds.GetChanges(DataRowState.Added)
        ' The key comes from the List call's ModelState, so List must run before the insert for
        ' the key to exist.
        insert.HashTable("LoadOnDemand_DisplayKeyForSave") = list.HashTable("LoadOnDemand_DisplayKeyForSave")

        WinServiceController.TransferControl(insert, True, False)

        Assert.Equal(1, CInt(DaoTestDatabase.Execute(m_db.ConnectionString, "SELECT COUNT(*) FROM BillingAccountFunding")))
        ' The list's Invoice_Number is stored as Receipt_Number. The row keeps the key and the
        ' account set on the list row.
        Assert.Equal("R-1", DaoTestDatabase.Execute(m_db.ConnectionString, "SELECT Receipt_Number FROM BillingAccountFunding WHERE GUID = '" & key.ToString & "' AND BillingAccountGUID = '" & account.ToString & "'"))
    End Sub

End Class
