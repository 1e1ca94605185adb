Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' The call filters of a billing run invoice (BillingRunInvoice.LIST.CallFilters), listed from the invoice's import file.
''' </summary>
Public Class BillingRunInvoiceCallFilterTests
    Implements IClassFixture(Of DaoTestDatabase)

    Public Sub New(db As DaoTestDatabase)
        Unique.Utilities.BaseClass.WinMemoryGroup.Instance().Session.RemoveFromCache("PrivilegeSessionKey")
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "Switch", "UserSettings",
                        "BillingPeriodInvoice", "BillingPeriodInvoiceImportFile", "BillingPeriodInvoiceImportFileAssociatedFilters", "UCE_CallTypes")
    End Sub

    <Fact>
    Public Sub AnInvoiceWithNoImportFileYetListsNoFilters()
        Dim model As New ModelState("BillingRunInvoice.LIST.CallFilters")
        model.HashTable("GUID") = Guid.NewGuid

        WinServiceController.TransferControl(model, True, False)

        Assert.Null(model.Exception)
        Assert.Empty(DirectCast(model.HashTable("DataSet"), DataSet).Tables(0).Rows)
    End Sub

End Class
