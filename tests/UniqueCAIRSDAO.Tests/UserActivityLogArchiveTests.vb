' Checks the activity log archive job's rules for age and size. The constructor wipes the log
' rows, the snapshot rows and the activity-log settings, so each test starts from its own
' settings. Each test writes the four settings through Settings, adds entries dated some days back
' and snapshot rows of a given size, and runs the job through Archive. It then counts the entries
' left and, where entries were archived, reads the XML files in this instance's temp folder, which
' Dispose deletes.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' The user activity log's archive job: entries past the maximum days are archived, and while the
''' logs exceed the size limit (in megabytes) one more day at a time, down to the minimum days;
''' each archived entry is written to a file in the archive folder before it is deleted.
''' </summary>
Public Class UserActivityLogArchiveTests
    Implements IClassFixture(Of DaoTestDatabase), IDisposable

    Private ReadOnly m_db As DaoTestDatabase
    ''' <summary>
    ''' A new folder under the temp path for each instance, named with a hyphen-free GUID, so files
    ''' from one test never count in another.
    ''' </summary>
    Private ReadOnly m_folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "ActivityArchive" & Guid.NewGuid.ToString("N"))

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        SignOut()
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                        "User_Activity_Log", "User_Activity_Log_RelatedGUID", "User_Activity_Log_ModelState")
        ' Settings are matched with LIKE, so all four names that Settings writes are removed
        ' before being written again.
        Scalar("DELETE FROM User_Activity_Log; DELETE FROM User_Activity_Log_ModelState; DELETE FROM SystemSettings WHERE Setting_Name LIKE '%Activity_Log%'")
    End Sub

    Private Shared Sub SignOut()
        Unique.CoreBase.Root.CoreManager.Value.Memory.Session("PrivilegeSessionKey") = Nothing
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        SignOut()
        If IO.Directory.Exists(m_folder) Then IO.Directory.Delete(m_folder, True)
    End Sub

    Private Function Scalar(sql As String) As Object
        Return DaoTestDatabase.Execute(m_db.ConnectionString, sql)
    End Function

    Private Sub Settings(maxSizeMB As Integer)
        ' Maximum 30 days and minimum 7 days are fixed. Only the size limit in megabytes changes
        ' between tests, and the folder is always this instance's.
        For Each setting In {("Activity_Log_Directory_Path", m_folder), ("Max_Activity_Log_Size_MB", CStr(maxSizeMB)), ("Max_Days_To_Keep_Activity_Log", "30"), ("Min_Days_To_Keep_Activity_Log", "7")}
            Scalar("INSERT INTO SystemSettings (GUID, Setting_Name, Setting_Value) VALUES (NEWID(), '" & setting.Item1 & "', '" & setting.Item2 & "')")
        Next
    End Sub

    Private Sub AddEntry(daysOld As Integer)
        ' Activity_Date is GETDATE() minus daysOld days, on the database's clock.
        Scalar("INSERT INTO User_Activity_Log (GUID, UserGUID, ActionGUID, Activity_Date, Source) VALUES (NEWID(), NEWID(), NEWID(), DATEADD(d, -" & daysOld & ", GETDATE()), 'Test')")
    End Sub

    Private Sub AddSnapshot(size As Integer)
        ' The snapshot row gets its own random LogGUID and is tied to none of the entries inserted
        ' here, so it only adds to the size.
        Scalar("INSERT INTO User_Activity_Log_ModelState (LogGUID, ModelStateSize, RelatedRecord_GUID) VALUES (NEWID(), " & size & ", NEWID())")
    End Sub

    Private Sub Archive()
        WinServiceController.TransferControl(New ModelState("WindowService.UserActivityLogDelete"), True, False)
    End Sub

    <Fact>
    Public Sub AnEntryWithinTheMaximumDaysStaysWhileTheLogsAreFarBelowTheSizeLimit()
        Settings(100)
        ' The entry is 10 days old, under the 30-day maximum, and a snapshot size of 2000 against
        ' a 100 MB limit is far below it, so the entry must stay.
        AddEntry(10)
        AddSnapshot(2000)

        Archive()

        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM User_Activity_Log")))
    End Sub

    <Fact>
    Public Sub TheSizeCheckRunsWhenNoEntryHasASnapshot()
        Settings(100)
        ' The same entry with no snapshot row at all: the job must still get through its size
        ' check and keep the entry.
        AddEntry(10)

        Archive()

        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM User_Activity_Log")))
    End Sub

    <Fact>
    Public Sub EveryEntryArchivedForSizeIsInAnArchiveFile()
        ' With a 1 MB limit and a snapshot size of 5000000, the logs stay over the limit while
        ' days step down toward the 7-day minimum. Both entries, at 12 and 10 days, are past that
        ' minimum, so both go.
        Settings(1)
        AddEntry(12)
        AddEntry(10)
        AddSnapshot(5000000)

        Archive()

        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM User_Activity_Log")))
        Dim archived As Integer = 0
        ' Archived entries may be spread over several XML files, so the LogTbl rows of every file
        ' are summed; a file without that table adds nothing.
        For Each file As String In IO.Directory.GetFiles(m_folder, "*.xml")
            Dim ds As New DataSet
            ds.ReadXml(file)
            If ds.Tables.Contains("LogTbl") Then archived += ds.Tables("LogTbl").Rows.Count
        Next
        ' Two archived rows for two deleted entries: no entry was deleted without being written to
        ' a file.
        Assert.Equal(2, archived)
    End Sub
End Class
