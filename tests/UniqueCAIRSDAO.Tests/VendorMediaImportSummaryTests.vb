' Checks that the vendor media import project summary returns one row per project with that
' project's import name. The request goes through the service controller with GUID as the grouping
' field. The constructor installs a core manager with the Windows in-memory group, logs out, and
' creates the tables the request reads, including the vendor, exchange-rate and project tables.
' Dispose logs out again. The test seeds one vendor with two projects, sends the request and reads
' the first table of the returned data set.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' The Vendor Media Import menu (FrmVendorMediaImportMenu) loads its first view, GUID, as a summary: the project's
''' summary list grouped by the project's GUID, to which the data layer adds the project's name.
''' </summary>
Public Class VendorMediaImportSummaryTests
    Implements IClassFixture(Of DaoTestDatabase), IDisposable

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        ' Logging out here and in Dispose keeps each test from starting with privileges left by
        ' another.
        Unique.CAIRS.Common.Privileges.LogOut()
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                        "Vendor", "UCE_ExchangeRate", "VendorMediaImportProject")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Unique.CAIRS.Common.Privileges.LogOut()
    End Sub

    <Fact>
    Public Sub TheProjectSummaryByGuidNamesEachProject()
        DaoTestDatabase.Execute(m_db.ConnectionString,
            "INSERT INTO Vendor (GUID, Vendor_Name) VALUES ('c0000000-0000-4000-8000-000000000001', 'Carrier');" &
            "INSERT INTO VendorMediaImportProject (GUID, VendorGUID, Import_Name, Month, Fiscal_Year) VALUES " &
            "('c0000000-0000-4000-8000-000000000002', 'c0000000-0000-4000-8000-000000000001', 'March calls', 3, '2024'), " &
            "('c0000000-0000-4000-8000-000000000003', 'c0000000-0000-4000-8000-000000000001', 'April calls', 4, '2024')")

        Dim ms As New ModelState(Unique.CAIRS.Common.Actions.VendorMediaImportProject.ListSummary)
        ' These two keys turn the list request into a summary grouped by project GUID. With two
        ' distinct projects, two rows are expected.
        ms.HashTable("Summary_GroupByField") = "GUID"
        ms.HashTable("Summary_IsRequested") = True
        WinServiceController.TransferControl(ms, True, False)

        Dim rows = DirectCast(ms.HashTable("DataSet"), DataSet).Tables(0).Rows.Cast(Of DataRow)
        ' Names are sorted before comparing, so the row order of the summary does not matter.
        ' 'April calls' sorts before 'March calls'.
        Assert.Equal({"April calls", "March calls"}, rows.Select(Function(r) CStr(r("Import_Name"))).OrderBy(Function(s) s))
    End Sub
End Class
