' Runs the BillingAccount.UPDATE.BillingEndDate action against the test database. It inserts one
' billed assignment that has a Delete_Date and one account row under it with no Billing_End_Date.
' It runs the action through WinServiceController.TransferControl, then checks the returned
' message and the end date that was written.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' The billing account repair BillingAccount.UPDATE.BillingEndDate reads BilledAssignment and
''' BilledAssignmentAccounts by their columns: an account row with no Billing_End_Date takes its
''' assignment's Delete_Date.
''' </summary>
Public Class BilledAssignmentEndDateTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase

    ''' <summary>
    ''' xUnit builds this class once for each test, so the core manager is reset and the tables are
    ''' requested before every test, all on the one fixture database.
    ''' </summary>
    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                        "BilledAssignment", "BilledAssignmentAccounts")
    End Sub

    <Fact>
    Public Sub AnOpenAccountRowTakesItsAssignmentsDeleteDate()
        Dim assignment As Guid = Guid.NewGuid
        Dim account As Guid = Guid.NewGuid
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO BilledAssignment (GUID, Item_Number_or_Name, Item_Type, Install_Date, Delete_Date) VALUES ('" & assignment.ToString & "', '5551234', 3, '2026-01-05', '2026-06-30')")
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO BilledAssignmentAccounts (GUID, BilledAssignmentGUID, ChargeType, Billing_Start_Date) VALUES ('" & account.ToString & "', '" & assignment.ToString & "', 1, '2026-01-05')")
        ' Only the action key is passed, with no DataSet or GUID. The rows to repair are the ones
        ' inserted directly above.
        Dim ms As New ModelState("BillingAccount.UPDATE.BillingEndDate")

        WinServiceController.TransferControl(ms, True, False)

        Assert.Null(ms.Exception)
        ' Exactly one account row lacks Billing_End_Date, so the message counts one record. The
        ' stored end date is then read back and must equal the assignment's Delete_Date.
        Assert.Equal("Number of records affected = 1", ms.HashTable("ReturnMessage"))
        Assert.Equal(New Date(2026, 6, 30), CDate(DaoTestDatabase.Execute(m_db.ConnectionString, "SELECT Billing_End_Date FROM BilledAssignmentAccounts WHERE GUID = '" & account.ToString & "'")))
    End Sub
End Class
