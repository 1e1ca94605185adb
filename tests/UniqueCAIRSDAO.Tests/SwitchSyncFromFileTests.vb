Imports Unique.Utilities
Imports WindowsServiceController
Imports SyncStatus = Unique.DTO.Table.SwitchSyncLog.SwitchSyncStatus

''' <summary>
''' A switch sync project's Sync From File as its steps reach the data layer: the report stored
''' (SwitchReports.UPDATE.SEND_FILE_FROM_WOPR), the log row that 016 SyncDataHelper.InsertSyncLogMain
''' writes for a sync with no switch request, taken up by the Data Sync service's key
''' (WindowService.PerformSwitchSync), and the sync's last step (SwitchSyncLog.UPDATE.UpdateDateCompleted).
''' </summary>
Public Class SwitchSyncFromFileTests
    Implements IClassFixture(Of DaoTestDatabase), IDisposable

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.Utilities.BaseClass.WinMemoryGroup.Instance().Session.RemoveFromCache("PrivilegeSessionKey")
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                        "Switch", "Switch Reports", "SwitchSyncLog", "SwitchSyncLogDetails", "ServiceManagerConfiguration", "ServiceManagerStatus")
        If DaoTestDatabase.Execute(db.ConnectionString, "SELECT OBJECT_ID('UpdateDateTimeFieldToNow')") Is DBNull.Value Then
            DaoTestDatabase.Execute(db.ConnectionString, New Unique.CAIRS.Common.Schema.StoredProcedure.UpdateDateTimeFieldToNow().GetStoredProcedureText())
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Unique.Utilities.BaseClass.WinMemoryGroup.Instance().Session.RemoveFromCache("PrivilegeSessionKey")
    End Sub

    Private Function Scalar(sql As String) As Object
        Return DaoTestDatabase.Execute(m_db.ConnectionString, sql)
    End Function

    Private Function AddSwitchAndLog(status As Integer) As Tuple(Of Guid, Guid)
        Dim switchGuid As Guid = Guid.NewGuid, logGuid As Guid = Guid.NewGuid
        Scalar("INSERT INTO Switch (GUID, Switch_Name, Switch_Type) VALUES ('" & switchGuid.ToString & "', 'CS1000 " & switchGuid.ToString.Substring(0, 8) & "', 4)")
        Scalar("INSERT INTO SwitchSyncLog (GUID, SwitchGUID, SwitchType, SyncType, RequestID, SyncStatus, SyncDetails, Date_Time, SyncProjectGUID) VALUES ('" &
               logGuid.ToString & "', '" & switchGuid.ToString & "', 4, 0, NULL, " & status & ", 'Sync from last report', '2000-01-01', NEWID())")
        Return Tuple.Create(switchGuid, logGuid)
    End Function

    <Fact>
    Public Sub AStoredReportIsReplacedByTheNextOneOfItsSwitchAndName()
        Dim switchGuid As Guid = Guid.NewGuid
        For Each text As String In {"first report", "second report, longer"}
            Dim ms As New ModelState("SwitchReports.UPDATE.SEND_FILE_FROM_WOPR")
            ms.HashTable("SwitchGUID") = switchGuid
            ms.HashTable("FileBytes") = System.Text.Encoding.ASCII.GetBytes(text)
            ms.HashTable("ReportName") = 0
            WinServiceController.TransferControl(ms, True, False)
            Assert.Null(ms.Exception)
        Next

        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM [Switch Reports] WHERE SwitchGUID = '" & switchGuid.ToString & "' AND Report_Name = '0'")))
        Assert.Equal(21, CInt(Scalar("SELECT Report_Data_Size FROM [Switch Reports] WHERE SwitchGUID = '" & switchGuid.ToString & "'")))
    End Sub

    ''' <summary>The log of a sync from a file (no switch request) is taken up and run; with no stored report it ends failed with the program's message.</summary>
    <Fact>
    Public Sub TheServiceTakesUpASyncFromFileLog()
        Dim ids = AddSwitchAndLog(CInt(SyncStatus.StartingProcess))

        ' The key reports the failed sync by throwing, as it does for any sync that fails: the sync's own failure.
        Dim ex As Exception = Record.Exception(Sub() WinServiceController.TransferControl(New ModelState("WindowService.PerformSwitchSync"), True, False))
        Assert.Equal("There are no switch reports available for the selected switch.", ex.InnerException.Message)

        Assert.Equal(CInt(SyncStatus.Sync_Failed), CInt(Scalar("SELECT SyncStatus FROM SwitchSyncLog WHERE GUID = '" & ids.Item2.ToString & "'")))
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM SwitchSyncLogDetails WHERE SwitchSyncLogGUID = '" & ids.Item2.ToString & "' AND Details LIKE '%There are no switch reports available for the selected switch.%'")))
    End Sub

    <Fact>
    Public Sub TheCompletedTimeStepStampsTheLog()
        Dim ids = AddSwitchAndLog(CInt(SyncStatus.Completed))
        Dim ms As New ModelState("SwitchSyncLog.UPDATE.UpdateDateCompleted")
        ms.HashTable("GUID") = ids.Item2

        WinServiceController.TransferControl(ms, True, False)

        Assert.Null(ms.Exception)
        Assert.True(CDate(Scalar("SELECT Date_Time FROM SwitchSyncLog WHERE GUID = '" & ids.Item2.ToString & "'")).Year > 2000)
    End Sub

End Class
