' Checks that the UCE collection monitoring job writes an event for a state that has fallen behind
' its monitor. The constructor signs out and creates the tables, and Dispose signs out again. The
' test seeds one UCE_State row and the monitor it refers to, runs the WindowService key with an
' otherwise empty ModelState, and reads the UCEStateGUID of the event written.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' The UCE collection monitoring job: a switch's UCE state that has not collected within the
''' interval of its monitor's time window gets an error event of its own.
''' </summary>
Public Class UceCollectionMonitorTests
    Implements IClassFixture(Of DaoTestDatabase), IDisposable

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        ' SignOut goes through CoreManager.Value, so it has to come after the line that sets it.
        SignOut()
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                        "Switch", "UCE_State", "UCECollectionMonitor", "UCE_Events")
    End Sub

    Private Shared Sub SignOut()
        Unique.CoreBase.Root.CoreManager.Value.Memory.Session("PrivilegeSessionKey") = Nothing
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        SignOut()
    End Sub

    Private Function Scalar(sql As String) As Object
        Return DaoTestDatabase.Execute(m_db.ConnectionString, sql)
    End Function

    <Fact>
    Public Sub AStateThatMissedItsMonitorWindowGetsAnEventOfItsOwn()
        Dim switch As Guid = Guid.NewGuid, monitor As Guid = Guid.NewGuid
        ' The state row is inserted with no GUID column, and the assertion expects the event's
        ' UCEStateGUID to equal this SwitchGUID.
        Scalar("INSERT INTO UCE_State (SwitchGUID, Last_Updated, Current_Status, Last_Collected, UCECollectionMonitorGUID) VALUES ('" & switch.ToString & "', '2026-12-01', 2, '2026-12-01', '" & monitor.ToString & "')")
        ' The window spans the whole day, so the run falls inside it at any time. 15 minutes is
        ' the interval the state's last collection is held against.
        Scalar("INSERT INTO UCECollectionMonitor (GUID, SwitchGUID, Start_Time, End_Time, Minutes_Frequency) VALUES ('" & monitor.ToString & "', '" & switch.ToString & "', '00:00', '23:59', 15)")

        WinServiceController.TransferControl(New ModelState("WindowService.UceCollectionMonitoring"), True, False)

        Assert.Equal(switch, DirectCast(Scalar("SELECT UCEStateGUID FROM UCE_Events"), Guid))
    End Sub
End Class
