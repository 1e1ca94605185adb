' Two tests make a handler fail through WinServiceController.TransferControl, then look for the
' failure in the ServiceExceptionLog table. One reads it through the ServiceExceptionLog.LIST key
' and the other by direct SQL. The constructor sets the core manager, creates the log table with
' the others, and tightens its Description column.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' A handler's failure is written to the service exception log (Framework.Logging.StandardActions),
''' which the client's Service Exception Log list reads; ExceptionLogHelper's entry names its type.
''' </summary>
Public Class ServiceExceptionLogTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "Switch", "UserSettings",
                        "CustomerCodeBilledAssignmentAssoc", "BilledAssignment", "ServiceExceptionLog", "SecurityMonitor")
        ' As the creator (003) makes it: the schema's required Description takes no null.
        DaoTestDatabase.Execute(db.ConnectionString, "ALTER TABLE ServiceExceptionLog ALTER COLUMN Description nvarchar(max) NOT NULL")
    End Sub

    <Fact>
    Public Sub RefusedOverlapIsLoggedAndListed()
        Dim assignment As String = Guid.NewGuid.ToString, changed As Guid = Guid.NewGuid
        ' Two back-to-back periods for one billed assignment, January 1–31 and February 1–28, so
        ' the stored rows do not overlap.
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO CustomerCodeBilledAssignmentAssoc (GUID, ChargeType, CustomerCodeGUID, BilledAssignmentGUID, Billing_Start_Date, Billing_End_Date) VALUES " &
                                "(NEWID(), 0, NEWID(), '" & assignment & "', '2026-01-01', '2026-01-31'), ('" & changed.ToString & "', 0, NEWID(), '" & assignment & "', '2026-02-01', '2026-02-28')")
        Dim related As New DataTable("CustomerCodeBilledAssignmentAssoc")
        related.Columns.Add("GUID", GetType(Guid)) : related.Columns.Add("ChargeType", GetType(Byte)) : related.Columns.Add("CustomerCodeGUID", GetType(Guid))
        related.Columns.Add("BilledAssignmentGUID", GetType(Guid)) : related.Columns.Add("Billing_Start_Date", GetType(Date)) : related.Columns.Add("Billing_End_Date", GetType(Date))
        ' The row repeats the stored February row's GUID, assignment and dates. Its customer code
        ' GUID is new.
        related.Rows.Add(changed, 0, Guid.NewGuid, New Guid(assignment), #2/1/2026#, #2/28/2026#)
        ' AcceptChanges before the edit makes the row Modified, with February 1 as its original
        ' start. The handler therefore sees an update of an existing row, not a new one.
        related.AcceptChanges()
        ' A January 15 start makes the changed period run from January 15, which overlaps January
        ' 16–31 of the stored January row.
        related.Rows(0)("Billing_Start_Date") = #1/15/2026#
        Dim ms As New ModelState("CustomerCodeRelatedNumber.UPDATE")
        ms.HashTable("DataSet") = New DataSet() : DirectCast(ms.HashTable("DataSet"), DataSet).Tables.Add(related)

        ' Only a UniqueException counts as the refusal; the log entry is read afterwards.
        Assert.Throws(Of UniqueException)(Sub() WinServiceController.TransferControl(ms, True, False))

        Dim list As New ModelState("ServiceExceptionLog.LIST")
        WinServiceController.TransferControl(list, True, False)
        ' Single with a message-prefix predicate allows other log entries but requires exactly one
        ' that starts with this text.
        Dim logged As DataRow = DirectCast(list.HashTable("DataSet"), DataSet).Tables(0).Rows.Cast(Of DataRow).Single(Function(r) CStr(r("Message")).StartsWith("Unable to update related records"))
        Assert.Equal("cairs.net", logged("System"))
    End Sub

    ''' <summary>
    ''' Record.Exception swallows whatever the handler throws, so the log check below always runs.
    ''' </summary>
    <Fact>
    Public Sub HeartbeatWithoutClientNameLogsAnError()
        ' The missing name is logged before the handler refuses the new, unauthorized user.
        Record.Exception(Sub() WinServiceController.TransferControl(New ModelState("Maintenance.UpdateOrAddNewRecordForHeartbeat"), True, False))

        ' Execute's result is the Description of the entry logged under the heartbeat action. The
        ' column is NOT NULL, so that entry must carry a description.
        Assert.Equal("Error", DaoTestDatabase.Execute(m_db.ConnectionString, "SELECT Description FROM ServiceExceptionLog WHERE Action = 'Maintenance.UpdateOrAddNewRecordForHeartbeat'"))
    End Sub

End Class
