' Seeds one Cisco switch with an AXL connection, plus a service manager configuration and its
' status row. It then dispatches the changes-only sync by its model-state key and checks that the
' unreachable switch shows up in two places: the model state's exception and the text stored in
' ServiceManagerStatus. The constructor and Dispose both clear the privilege session entry, so
' each test starts and ends without a signed-in user.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' The Cisco switch sync service: each Unified CM switch is read with its connections, and the sync
''' runs up to its switch's AXL change queue, which reports that the switch can't be reached; the
''' failure is logged on the service and reported in the model state.
''' </summary>
Public Class CiscoSwitchSyncServiceTests
    Implements IClassFixture(Of DaoTestDatabase), IDisposable

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        ' SignOut reaches the session through CoreManager.Value.Memory, so it has to run after the
        ' manager is assigned on the line above.
        SignOut()
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "Switch", "SwitchConnection", "UserSettings",
                        "Switch Connection Key", "ServiceManagerConfiguration", "ServiceManagerStatus", "ServiceManagerLoggingDetail")
    End Sub

    Private Shared Sub SignOut()
        Unique.CoreBase.Root.CoreManager.Value.Memory.Session("PrivilegeSessionKey") = Nothing
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        SignOut()
    End Sub

    ''' <summary>
    ''' Runs raw SQL through ExecuteScalar, which returns the first column of the first row, or
    ''' Nothing for the inserts, which return no result set.
    ''' </summary>
    Private Function Scalar(sql As String) As Object
        Return DaoTestDatabase.Execute(m_db.ConnectionString, sql)
    End Function

    <Fact>
    Public Sub ChangesOnlySyncRunsUpToTheSwitchsChangeQueueAndReportsTheSwitchCantBeReached()
        Dim service As Guid = Guid.NewGuid, sw As Guid = Guid.NewGuid, key As Guid = Guid.NewGuid
        ' This Service_Action_Name is the same text the test puts in ServiceManagerProcessesName
        ' below, and the status row is keyed to this configuration's GUID.
        Scalar("INSERT INTO ServiceManagerConfiguration (GUID, Service_Action_Name, Notification_Level) VALUES ('" & service.ToString & "', 'Cisco Changes Only Switch Sync', 1)")
        Scalar("INSERT INTO ServiceManagerStatus (ServiceManagerGUID) VALUES ('" & service.ToString & "')")
        Scalar("INSERT INTO Switch (GUID, Switch_Name, Switch_Type) VALUES ('" & sw.ToString & "', 'CUCM1', 9)")
        Scalar("INSERT INTO [Switch Connection Key] (GUID, Connection_Key, Description) VALUES ('" & key.ToString & "', 'AXL', 'AXL web service')")
        ' The connection ties the switch to the AXL key row through their GUIDs, while NEWID()
        ' fills the connection's own GUID because nothing reads it back.
        Scalar("INSERT INTO SwitchConnection (GUID, SwitchGUID, ConnectionKeyGUID, Connection_Type, IP_Address, User_Name) VALUES (NEWID(), '" & sw.ToString & "', '" & key.ToString & "', 4, 'cucm1.example.org', 'axl')")

        Dim ms As New ModelState("WindowService.CiscoChangesOnlySwitchSync")
        ms.HashTable("ServiceManagerProcessesName") = "Cisco Changes Only Switch Sync"
        WinServiceController.TransferControl(ms, True, False)

        Assert.NotNull(ms.Exception)
        Assert.StartsWith("CUCM1: The switch 'CUCM1' can't be reached: its AXL change queue", ms.Exception.Message)
        ' The SELECT has no WHERE clause, so the check relies on ServiceManagerStatus holding only
        ' the one row inserted above.
        Assert.StartsWith("Error syncing the Cisco switch CUCM1: The switch 'CUCM1' can't be reached", CStr(Scalar("SELECT Additional_Process_Information FROM ServiceManagerStatus")))
    End Sub
End Class
