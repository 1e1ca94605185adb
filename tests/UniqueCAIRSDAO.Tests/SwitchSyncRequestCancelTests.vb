' Seeds three requests for one switch by direct SQL, sends a cancel for one record through
' WinServiceController.TransferControl, then counts what is left by GUID. The seeded rows use
' status 0 for pending and 1 for executed.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' SwitchSyncRequest.INSERT.SyncCancelSpecificRecord through the in-process dispatcher: the pending
''' requests of the record the request names are removed; executed ones and other records' stay.
''' </summary>
Public Class SwitchSyncRequestCancelTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "Switch", "UserSettings",
                        "SwitchSyncRequest")
    End Sub

    <Fact>
    Public Sub CancelRemovesOnlyTheRecordsPendingRequests()
        Dim switchId As Guid = Guid.NewGuid, recordId As Guid = Guid.NewGuid
        ' Three cases: pending for the record, executed for the same record, and pending for a
        ' different record.
        Dim pending As Guid = AddRequest(switchId, recordId, 0)
        Dim executed As Guid = AddRequest(switchId, recordId, 1)
        Dim otherRecord As Guid = AddRequest(switchId, Guid.NewGuid, 0)
        ' The switch, record and table name match what AddRequest wrote for the first two rows.
        Dim request As New Unique.DTO.Table.SwitchSyncRequest.DTOBasic With {.SwitchGUID = switchId, .SyncRecordGUID = recordId, .SyncRecordTable = "StandardSetDevice"}
        Dim ms As New ModelState("SwitchSyncRequest.INSERT.SyncCancelSpecificRecord")
        ms.HashTable("SwitchSyncRequest") = New Unique.DTO.Model.DTOStateWrapper(Of Unique.DTO.Table.SwitchSyncRequest.DTOBasic)(request, True)

        WinServiceController.TransferControl(ms, True, False)

        Assert.Null(ms.Exception)
        ' Counting only the three seeded GUIDs keeps other tests' rows out; the 2 left are the
        ' executed row and the other record's, and pendingLeft 0 shows the pending one was
        ' removed.
        Dim left As Integer = CInt(DaoTestDatabase.Execute(m_db.ConnectionString, String.Format("SELECT COUNT(*) FROM SwitchSyncRequest WHERE GUID IN ('{0}', '{1}', '{2}')", pending, executed, otherRecord)))
        Dim pendingLeft As Integer = CInt(DaoTestDatabase.Execute(m_db.ConnectionString, String.Format("SELECT COUNT(*) FROM SwitchSyncRequest WHERE GUID = '{0}'", pending)))
        Assert.Equal(2, left)
        Assert.Equal(0, pendingLeft)
    End Sub

    ''' <summary>
    ''' Inserts one request with a fixed date, the delete flag off and a random requesting user, and
    ''' returns its GUID so the test can find the row later.
    ''' </summary>
    Private Function AddRequest(switchId As Guid, recordId As Guid, status As Integer) As Guid
        Dim id As Guid = Guid.NewGuid
        DaoTestDatabase.Execute(m_db.ConnectionString, String.Format(
            "INSERT INTO SwitchSyncRequest (GUID, Request_Date_and_Time, SwitchGUID, SyncRecordGUID, SyncRecordTable, Delete_Record_During_Sync, Sync_Request_Status, RequestedByUserGUID) " &
            "VALUES ('{0}', '2026-01-02', '{1}', '{2}', 'StandardSetDevice', 0, {3}, '{4}')", id, switchId, recordId, status, Guid.NewGuid))
        Return id
    End Function

End Class
