Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' The imported call charges menu (FrmCallChargesMenu): its unbilled list reads the view that the database creator
''' builds from the schema's view classes.
''' </summary>
Public Class CallChargesListTests
    Implements IClassFixture(Of DaoTestDatabase), IDisposable

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        Unique.CAIRS.Common.Privileges.LogOut()
        ' The unbilled view as the database creator makes it from the view classes, after its sources, and the drop-down
        ' view of the list's account column.
        db.CreateTables({"User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings"}.
                        Union(DaoTestDatabase.WithSources(View.VendorInvoiceCallChargeDetailUnbilled.ViewNameShared)).Union(DaoTestDatabase.WithSources("BilledAssnBillingAccountDrop")).Union(DaoTestDatabase.WithSources("ComponentSubscriberView")).ToArray)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Unique.CAIRS.Common.Privileges.LogOut()
    End Sub

    <Fact>
    Public Sub TheUnbilledListShowsAnImportedChargeOfAnInvoice()
        DaoTestDatabase.Execute(m_db.ConnectionString,
            "INSERT INTO Vendor (GUID, Vendor_Name) VALUES ('c0000000-0000-4000-8000-000000000001', 'Carrier');" &
            "INSERT INTO VendorInvoice (GUID, VendorGUID, Invoice_Number, Invoice_Date) VALUES ('c0000000-0000-4000-8000-000000000002', 'c0000000-0000-4000-8000-000000000001', 'INV-7', '2024-05-01');" &
            "INSERT INTO VendorInvoiceImportFile (GUID, VendorInvoiceGUID, File_Name) VALUES ('c0000000-0000-4000-8000-000000000003', 'c0000000-0000-4000-8000-000000000002', 'may.csv');" &
            "INSERT INTO VendorInvoiceImportedCharge (GUID, VendorImportFileGUID, Item_Number_or_Name, Cost) VALUES (NEWID(), 'c0000000-0000-4000-8000-000000000003', '5551234', 12.5)")

        Dim ms As New ModelState(Unique.CAIRS.Common.Actions.VendorInvoice.ListImportedChargeDetailUnbilled)
        WinServiceController.TransferControl(ms, True, False)

        Dim rows = DirectCast(ms.HashTable("DataSet"), DataSet).Tables(0).Rows
        Assert.Equal("INV-7 5551234", CStr(rows.Cast(Of DataRow).Single()("Invoice_Number")) & " " & CStr(rows(0)("Item_Number_or_Name")))
    End Sub
End Class
