' Seeds a port group and PortDetailDataSync result rows by direct SQL for one fixed project and
' switch, then dispatches handlers through WinServiceController.TransferControl: either the status
' counts alone, or the mark step followed by the sync. Results are read from the state's HashTable
' or by counting rows.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' A Port project's Sync Results keys (001 Frm_SwitchSyncProjectSyncResults) on the result rows as the compare leaves
''' them (Processing_State 0): the counts say no sync is running, and Sync Out of Sync Records imports the Not in CAIRS
''' ports and completes their rows.
''' </summary>
Public Class SwitchSyncResultsTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase
    ''' <summary>
    ''' These are fixed and Shared, so every test in the class writes result rows under the same
    ''' project, and rows from one test stay for the next unless removed.
    ''' </summary>
    Private Shared ReadOnly ProjectId As New Guid("c5000000-0000-4000-8000-000000000001")
    Private Shared ReadOnly SwitchId As New Guid("c5000000-0000-4000-8000-000000000007")

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                        "Switch", "PortGroup", "PortDetail", "PortDetailDataSync")
    End Sub

    ''' <summary>A result row as the compare writes it: Processing_State 0, the switch's values in the plain columns.</summary>
    Private Sub AddResultRow(recordState As Integer, tn As String, portGroup As Guid)
        ' Port_Name and DisplayPortNumber both take tn, Card_Name is '3904', and the flag columns
        ' start at 0; only Record_State and the port group vary.
        DaoTestDatabase.Execute(m_db.ConnectionString, String.Format(
            "INSERT INTO PortDetailDataSync (GUID, SyncProjectGUID, Processing_State, Record_State, PortDetailGUID, PortGroupGUID, Port_Name, Card_Type, Card_Name, Start_Option, Bad, Multi_Mode_Service_Type, Reusable, Do_Not_Sync, DisplayPortNumber, IsLocked, InventoryItem) " &
            "VALUES (NEWID(), '{0}', 0, {1}, NEWID(), '{2}', '{3}', 0, '3904', 0, 0, 0, 0, 0, '{3}', 0, 'False')", ProjectId, recordState, portGroup, tn))
    End Sub

    ''' <summary>
    ''' Each group gets a new GUID under SwitchId, a random SiteGUID and the name '3904'.
    ''' </summary>
    Private Function AddPortGroup() As Guid
        Dim id As Guid = Guid.NewGuid
        DaoTestDatabase.Execute(m_db.ConnectionString, String.Format("INSERT INTO PortGroup (GUID, SwitchGUID, SiteGUID, Port_Group_Name) VALUES ('{0}', '{1}', NEWID(), '3904')", id, SwitchId))
        Return id
    End Function

    <Fact>
    Public Sub CountsAfterAFinishedCompareSayNoSyncIsRunning()
        Dim group As Guid = AddPortGroup()
        ' One row has Record_State 2 and one has 3; the count text expects exactly one Not in
        ' CAIRS row.
        AddResultRow(2, "004 0 00 02", group)
        AddResultRow(3, "004 0 00 07", group)
        Dim ms As New ModelState("PortDetailDataSync.LIST.GetStatusCounts")
        ms.HashTable("GUID") = ProjectId

        WinServiceController.TransferControl(ms, True, False)

        Assert.Null(ms.Exception)
        Assert.False(CBool(ms.HashTable("ReturnValue")))
        Assert.Contains("Not in cairs: 1", CStr(ms.HashTable("ReturnMessage")))
    End Sub

    <Fact>
    Public Sub SyncOutOfSyncRecordsImportsTheNotInCairsPorts()
        ' Clears rows left by the other test under the same project, because the last assert
        ' counts Processing_State 2 over the whole table.
        DaoTestDatabase.Execute(m_db.ConnectionString, "DELETE FROM PortDetailDataSync")
        Dim group As Guid = AddPortGroup()
        AddResultRow(2, "004 0 00 02", group)
        AddResultRow(2, "004 0 00 03", group)
        Dim mark As New ModelState("PortDetailDataSync.UPDATE.SetGoodRecordsToInProcess")
        mark.HashTable("GUID") = ProjectId
        WinServiceController.TransferControl(mark, True, False)
        Dim sync As New ModelState("PortDetail.UPDATE.PerformSync")
        sync.HashTable.Add("GUID", ProjectId)
        sync.HashTable.Add("SwitchGUID", SwitchId)
        ' Out_of_Sync_Records picks which result rows the sync processes.
        sync.HashTable.Add("SwitchDataSync.RecordsToSync", Unique.DTO.Table.SwitchSyncProject.RecordsToSync.Out_of_Sync_Records)

        WinServiceController.TransferControl(sync, True, False)

        Assert.Null(sync.Exception)
        Assert.Equal(2, CInt(DaoTestDatabase.Execute(m_db.ConnectionString, String.Format("SELECT COUNT(*) FROM PortDetail WHERE PortGroupGUID = '{0}' AND Port_Name IN ('004 0 00 02', '004 0 00 03')", group))))
        ' 2 means both seeded rows reached Processing_State 2 once their ports were imported.
        Assert.Equal(2, CInt(DaoTestDatabase.Execute(m_db.ConnectionString, "SELECT COUNT(*) FROM PortDetailDataSync WHERE Processing_State = 2")))
    End Sub
End Class
