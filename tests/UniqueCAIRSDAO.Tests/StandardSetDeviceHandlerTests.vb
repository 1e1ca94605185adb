' Seeds sync history and request pairs for two sets through AddSync. LoadSyncFailures sends
' StandardSetDevice.SELECT.LoadSyncFailures for a set and returns the "ReturnMessage" the handler
' leaves. Of a set's requests, the later one decides: a failed last sync answers its message, and
' a completed last sync answers an empty string even after an earlier failure.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' A handler brought into the build: the standard set device's sync failure message
''' (StandardSetDevice.SELECT.LoadSyncFailures) through the in-process dispatcher.
''' </summary>
Public Class StandardSetDeviceHandlerTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "Switch", "UserSettings",
                        "SwitchSyncRequest", "SwitchSyncHistory")
    End Sub

    <Fact>
    Public Sub SyncFailuresAnswerTheMessageOfTheSetsLastSyncOnlyWhenItFailed()
        ' One set's later sync failed; the other's later sync completed after an earlier failure,
        ' so an older message must not leak through.
        Dim failedSet As Guid = Guid.NewGuid, doneSet As Guid = Guid.NewGuid
        AddSync(failedSet, "2026-01-01", 2, "")
        AddSync(failedSet, "2026-02-01", 3, "The switch can't be reached.")
        AddSync(doneSet, "2026-01-01", 3, "An old failure.")
        AddSync(doneSet, "2026-02-01", 2, "")

        ' The later sync has status 3, so its message is returned as stored, apostrophe included.
        Assert.Equal("The switch can't be reached.", LoadSyncFailures(failedSet))
        ' The later sync completed, so the older failure's message is not returned.
        Assert.Equal("", LoadSyncFailures(doneSet))
    End Sub

    ''' <summary>
    ''' No exception is allowed, so a set with no failure must still yield a message value rather
    ''' than an error.
    ''' </summary>
    Private Shared Function LoadSyncFailures(setId As Guid) As String
        Dim ms As New ModelState("StandardSetDevice.SELECT.LoadSyncFailures")
        ms.HashTable("GUID") = setId
        WinServiceController.TransferControl(ms, True, False)
        Assert.Null(ms.Exception)
        Return CStr(ms.HashTable("ReturnMessage"))
    End Function

    ''' <summary>A sync request of the set, run by a sync that started on the given date with the given status (2 completed, 3 failed).</summary>
    Private Sub AddSync(setId As Guid, started As String, status As Integer, message As String)
        ' Each call adds a history row and a request pointing at it through SwitchSyncHistoryGUID,
        ' with the request date equal to the start date. The set goes in SyncRecordGUID, and one
        ' new switch GUID ({1}) is shared by both rows.
        Dim history As Guid = Guid.NewGuid
        Dim sql As String = "INSERT INTO SwitchSyncHistory (GUID, SwitchGUID, Start_Date, Status_Value, Status_Message) VALUES ('{0}', '{1}', '{2}', {3}, '{4}');" &
                            "INSERT INTO SwitchSyncRequest (GUID, SwitchGUID, SyncRecordGUID, SwitchSyncHistoryGUID, Request_Date_and_Time) VALUES ('{5}', '{1}', '{6}', '{0}', '{2}')"
        ' Format slots: {0} history, {1} switch, {2} date, {3} status, {4} message, {5} request
        ' GUID, {6} set. Single quotes are doubled so "can't" stays one SQL string literal.
        DaoTestDatabase.Execute(m_db.ConnectionString, String.Format(sql, history, Guid.NewGuid, started, status, message.Replace("'", "''"), Guid.NewGuid, setId))
    End Sub

End Class
