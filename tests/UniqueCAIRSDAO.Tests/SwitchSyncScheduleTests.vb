' Inserts a switch by SQL, runs SwitchSync.UPDATE.CREATEMISSINGSYNCSCHEDULETYPES for it through
' WinServiceController.TransferControl, and counts the schedule rows it added.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>The switch sync window first adds the switch's missing sync schedules with their default row.</summary>
Public Class SwitchSyncScheduleTests
    Implements IClassFixture(Of DaoTestDatabase), IDisposable

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.Utilities.BaseClass.WinMemoryGroup.Instance().Session.RemoveFromCache("PrivilegeSessionKey")
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                        "Switch", "SwitchSyncSchedule")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Unique.Utilities.BaseClass.WinMemoryGroup.Instance().Session.RemoveFromCache("PrivilegeSessionKey")
    End Sub

    <Fact>
    Public Sub MissingScheduleTypesAreAddedWithTheWeekOfTheMonthInTheirWeekOrder()
        ' A new switch GUID means no schedule rows exist for it yet, so every counted row was
        ' added by this call.
        Dim switchGuid As Guid = Guid.NewGuid
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO Switch (GUID, Switch_Name, Switch_Type) VALUES ('" & switchGuid.ToString & "', 'EWSD 1', 1)")
        Dim ms As New ModelState("SwitchSync.UPDATE.CREATEMISSINGSYNCSCHEDULETYPES")
        ms.HashTable("SwitchGUID") = switchGuid

        WinServiceController.TransferControl(ms, True, False)

        Dim day As Double = Date.Today.Day / 7
        ' The week order counts how many whole numbers today's day divided by 7 is strictly above,
        ' capped at 4: the 10th gives 1.43 and week 1, the 14th gives exactly 2.0 and also week 1,
        ' the 7th gives 0, and the 29th gives 4.
        Dim week As Integer = If(day > 4, 4, If(day > 3, 3, If(day > 2, 2, If(day > 1, 1, 0))))
        ' Five rows for this switch must carry that week order and MonthInterval 2.
        Assert.Equal(5, CInt(DaoTestDatabase.Execute(m_db.ConnectionString, "SELECT COUNT(*) FROM SwitchSyncSchedule WHERE SwitchGUID = '" & switchGuid.ToString & "' AND MonthTheWeekOrder = " & week & " AND MonthInterval = 2")))
    End Sub

End Class
