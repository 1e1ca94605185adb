' Sets up a service configuration, its status row, one switch and one switch connection that has a
' key but no login, then runs the SIP registration sync action by its service name. The action is
' expected to finish without an exception, write a message naming the switch into the status row,
' and add no SIP users. The privilege session entry is cleared before and after, so a sign-in from
' another test does not carry over.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' The Avaya SIP registration sync service: each Avaya switch is read with its connections by key,
''' and a switch whose Session Manager connection has no login is logged and skipped.
''' </summary>
Public Class AvayaSipSyncServiceTests
    Implements IClassFixture(Of DaoTestDatabase), IDisposable

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        ' Clears the privilege session entry on the shared memory set just above.
        SignOut()
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "Switch", "SwitchConnection", "UserSettings",
                        "Switch Connection Key", "ServiceManagerConfiguration", "ServiceManagerStatus", "ServiceManagerLoggingDetail", "AvayaSipUser", "AvayaRegistration")
    End Sub

    Private Shared Sub SignOut()
        Unique.CoreBase.Root.CoreManager.Value.Memory.Session("PrivilegeSessionKey") = Nothing
    End Sub

    ''' <summary>
    ''' Signs out again so the next test class starts with no privileges in session.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        SignOut()
    End Sub

    Private Function Scalar(sql As String) As Object
        Return DaoTestDatabase.Execute(m_db.ConnectionString, sql)
    End Function

    <Fact>
    Public Sub AvayaSwitchWithAnIncompleteSessionManagerConnectionIsLoggedAndSkipped()
        Dim service As Guid = Guid.NewGuid, sw As Guid = Guid.NewGuid, key As Guid = Guid.NewGuid
        ' Service_Action_Name must match the ServiceManagerProcessesName put in the model below,
        ' or the action has no configuration to run under.
        Scalar("INSERT INTO ServiceManagerConfiguration (GUID, Service_Action_Name, Notification_Level) VALUES ('" & service.ToString & "', 'Avaya SIP/Registration Device Sync', 1)")
        ' The status row is where the action writes its message, read back by the assertion.
        Scalar("INSERT INTO ServiceManagerStatus (ServiceManagerGUID) VALUES ('" & service.ToString & "')")
        Scalar("INSERT INTO Switch (GUID, Switch_Name, Switch_Type) VALUES ('" & sw.ToString & "', 'PBX1', 5)")
        Scalar("INSERT INTO [Switch Connection Key] (GUID, Connection_Key, Description) VALUES ('" & key.ToString & "', 'AvayaSMGR', 'Session Manager')")
        ' The connection has an IP address but no login columns filled, which is the incomplete
        ' case under test.
        Scalar("INSERT INTO SwitchConnection (GUID, SwitchGUID, ConnectionKeyGUID, Connection_Type, IP_Address) VALUES (NEWID(), '" & sw.ToString & "', '" & key.ToString & "', 4, 'smgr.example.org')")

        Dim ms As New ModelState("WindowService.AvayaSipSync")
        ms.HashTable("ServiceManagerProcessesName") = "Avaya SIP/Registration Device Sync"
        WinServiceController.TransferControl(ms, True, False)

        Assert.Null(ms.Exception)
        ' The message is checked only at its start, so any further text the service appends does
        ' not matter.
        Assert.StartsWith("SIP/Registration data will not be synced for Switch PBX1 because there is no SMGR connection", CStr(Scalar("SELECT Additional_Process_Information FROM ServiceManagerStatus")))
        ' Zero rows shows the switch was skipped rather than synced.
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM AvayaSipUser")))
    End Sub
End Class
