' Checks that the TCO group dropdown key leaves VIP groups out. The constructor points the core
' manager at the in-process WinMemoryGroup and creates the listed tables on the fixture database.
' The test then inserts two TCOMain rows, runs the key through
' WinServiceController.TransferControl and reads the group names from the first table of the
' DataSet that comes back in ms.HashTable.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' The add-control-numbers screen's TCO group dropdown (TCOMain.TCOGroupDropdown) reads TCOMain by
''' its columns: the groups that are not VIP (VIP_TCO False or NULL), by their group name.
''' </summary>
Public Class TCOGroupDropdownTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                        "CommandingOfficer", "TCOMain")
    End Sub

    <Fact>
    Public Sub TheDropdownOffersTheGroupsThatAreNotVip()
        ' One row has VIP_TCO 1 and the other has VIP_TCO NULL, so the NULL case of "not VIP" is
        ' covered. Both rows get NEWID() keys, and only the VIP flag decides which name must be
        ' listed.
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO TCOMain (GUID, Telephone_Control_Officer_Group, Limit_By_Organization, Limit_Billing_Detail_By_Organization, Limit_By_Account, VIP_TCO, Control_Number_Qty_Requested) " &
                                "VALUES (NEWID(), 'VIP Group', 0, 0, 0, 1, NULL), (NEWID(), 'Plain Group', 0, 0, 0, NULL, 3)")
        Dim ms As New ModelState("TCOMain.TCOGroupDropdown")

        WinServiceController.TransferControl(ms, True, False)

        Assert.Null(ms.Exception)
        ' The names come from the Telephone_Control_Officer_Group column of table 0. Contains and
        ' DoesNotContain keep the assertions free of row count and order.
        Dim names = DirectCast(ms.HashTable("DataSet"), DataSet).Tables(0).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Telephone_Control_Officer_Group"))).ToList()
        Assert.Contains("Plain Group", names)
        Assert.DoesNotContain("VIP Group", names)
    End Sub
End Class
