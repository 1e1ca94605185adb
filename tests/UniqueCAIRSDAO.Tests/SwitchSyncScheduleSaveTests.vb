Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema
Imports WindowsServiceController

''' <summary>
''' A switch's sync schedule as its window (Frm_SwitchSyncRecurrence) saves, reopens and removes it: the schedule rows of
''' SwitchSyncManagement.SELECT.SELECTSCHEDULE, the window's pattern written into the row, SAVESCHEDULE and REMOVESCHEDULE.
''' </summary>
Public Class SwitchSyncScheduleSaveTests
    Implements IClassFixture(Of DaoTestDatabase), IDisposable

    Private ReadOnly m_db As DaoTestDatabase
    Private ReadOnly m_switch As Guid = Guid.NewGuid

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.Utilities.BaseClass.WinMemoryGroup.Instance().Session.RemoveFromCache("PrivilegeSessionKey")
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                        "Switch", "SwitchSiteAssociation", "SwitchSyncSchedule")
        DaoTestDatabase.Execute(db.ConnectionString, "INSERT INTO Switch (GUID, Switch_Name, Switch_Type) VALUES ('" & m_switch.ToString & "', 'EWSD " & m_switch.ToString.Substring(0, 8) & "', 1)")
        ' The window's switch gets its schedule rows first (Frm_SettingsSwitchSyncMain.CreateAllSyncScheduleTypesIfNeeded).
        Run("SwitchSync.UPDATE.CREATEMISSINGSYNCSCHEDULETYPES", "SwitchGUID", m_switch)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Unique.Utilities.BaseClass.WinMemoryGroup.Instance().Session.RemoveFromCache("PrivilegeSessionKey")
    End Sub

    Private Shared Function Run(key As String, ParamArray pairs As Object()) As ModelState
        Dim ms As New ModelState(key)
        For i As Integer = 0 To pairs.Length - 1 Step 2
            ms.HashTable(pairs(i)) = pairs(i + 1)
        Next
        WinServiceController.TransferControl(ms, True, False)
        Return ms
    End Function

    ''' <summary>The schedule rows as the window loads them (LoadSwitchSyncInfo); row 0 is the one it edits first.</summary>
    Private Function Schedules() As DataSet
        Return DirectCast(Run("SwitchSyncManagement.SELECT.SELECTSCHEDULE", "SwitchGUID", m_switch, "SyncType", CByte(0)).HashTable("DataSet"), DataSet)
    End Function

    Private Function Save(ds As DataSet) As ModelState
        Return Run("SwitchSyncManagement.UPDATE.SAVESCHEDULE", "DataSet", ds, "ScheduleRow", CByte(0))
    End Function

    <Fact>
    Public Sub ADailyScheduleIsSavedReopenedWithItsPatternAndRemoved()
        Dim start As Date = Date.Today.AddDays(2).AddHours(4).AddMinutes(30)
        Dim ds As DataSet = Schedules()
        Dim row As DataRow = ds.Tables(SwitchSyncSchedule.TblName).Rows(0)
        ' Daily, every 3 days, from the Start pickers (SaveFormToMod).
        row("StartDateTime") = start
        row("RecurrenceInterval") = CByte(DataSync.RecurrenceInterval.Daily)
        row("DailyInterval") = CByte(DataSync.DailyInterval.Every_Day)
        row("DailyWeeklyMonthlyCount") = CByte(3)

        Dim saved As ModelState = Save(ds)

        Assert.Null(saved.Exception)
        Dim reopened As DataRow = Schedules().Tables(SwitchSyncSchedule.TblName).Rows(0)
        Assert.Equal(CByte(DataSync.RecurrenceInterval.Daily), CByte(reopened("RecurrenceInterval")))
        Assert.Equal(CByte(DataSync.DailyInterval.Every_Day), CByte(reopened("DailyInterval")))
        Assert.Equal(CByte(3), CByte(reopened("DailyWeeklyMonthlyCount")))
        ' A start still to come is the next run.
        Assert.Equal(start, CDate(reopened("NextDateTime")))

        Dim removed As ModelState = Run("SwitchSyncManagement.DELETE.REMOVESCHEDULE", "DataSet", Schedules(), "ScheduleRow", CByte(0))

        Assert.Null(removed.Exception)
        Assert.True(IsDBNull(Schedules().Tables(SwitchSyncSchedule.TblName).Rows(0)("NextDateTime")))
    End Sub

    <Fact>
    Public Sub AWeeklyScheduleRunsNextOnItsTickedDayAndAnEveryWeekdayOneNotOnAWeekend()
        ' Weekly, every week, from yesterday 10:00, on the weekday two days from now only: the next run is that day at 10:00.
        Dim day As Date = Date.Today.AddDays(2)
        Dim ds As DataSet = Schedules()
        Dim row As DataRow = ds.Tables(SwitchSyncSchedule.TblName).Rows(0)
        row("StartDateTime") = Date.Today.AddDays(-1).AddHours(10)
        row("RecurrenceInterval") = CByte(DataSync.RecurrenceInterval.Weekly)
        row("DailyWeeklyMonthlyCount") = CByte(1)
        For Each d As DayOfWeek In [Enum].GetValues(GetType(DayOfWeek))
            row(d.ToString) = (d = day.DayOfWeek)
        Next
        Assert.Null(Save(ds).Exception)
        Assert.Equal(day.AddHours(10), CDate(Schedules().Tables(SwitchSyncSchedule.TblName).Rows(0)("NextDateTime")))

        ' Daily, every weekday, from last Saturday 10:00: the next run is on a weekday, after now.
        ds = Schedules()
        row = ds.Tables(SwitchSyncSchedule.TblName).Rows(0)
        row("StartDateTime") = Date.Today.AddDays(-Weekday(Date.Today, FirstDayOfWeek.Sunday)).AddHours(10)
        row("RecurrenceInterval") = CByte(DataSync.RecurrenceInterval.Daily)
        row("DailyInterval") = CByte(DataSync.DailyInterval.EveryWeekday)
        Assert.Null(Save(ds).Exception)
        Dim nextRun As Date = CDate(Schedules().Tables(SwitchSyncSchedule.TblName).Rows(0)("NextDateTime"))
        Assert.True(nextRun > Now)
        Assert.NotEqual(DayOfWeek.Saturday, nextRun.DayOfWeek)
        Assert.NotEqual(DayOfWeek.Sunday, nextRun.DayOfWeek)
    End Sub

    <Fact>
    Public Sub AnEveryTwoWeeksScheduleStartedWeeksAgoRunsNextWithinTwoWeeks()
        ' Weekly, every 2 weeks, on Wednesday, from the Sunday six weeks before this week's at 10:00.
        Dim ds As DataSet = Schedules()
        Dim row As DataRow = ds.Tables(SwitchSyncSchedule.TblName).Rows(0)
        row("StartDateTime") = Date.Today.AddDays(1 - Weekday(Date.Today, FirstDayOfWeek.Sunday) - 42).AddHours(10)
        row("RecurrenceInterval") = CByte(DataSync.RecurrenceInterval.Weekly)
        row("DailyWeeklyMonthlyCount") = CByte(2)
        For Each d As DayOfWeek In [Enum].GetValues(GetType(DayOfWeek))
            row(d.ToString) = (d = DayOfWeek.Wednesday)
        Next

        Assert.Null(Save(ds).Exception)

        Dim nextRun As Date = CDate(Schedules().Tables(SwitchSyncSchedule.TblName).Rows(0)("NextDateTime"))
        Assert.Equal(DayOfWeek.Wednesday, nextRun.DayOfWeek)
        Assert.InRange(nextRun, Now, Now.AddDays(15))
    End Sub

    <Fact>
    Public Sub ALastDayOfTheMonthScheduleRunsOnTheLastDayOfAMonthBeforeAShorterOne()
        ' Monthly, every month, on "the last day" (MonthInterval 1, week order 4, day type 0), from the 31st of
        ' the next month that a shorter month follows, at 10:00: that day is the next run.
        Dim start As Date = Date.Today.AddDays(1 - Date.Today.Day)
        Do
            start = start.AddMonths(1)
        Loop Until Date.DaysInMonth(start.Year, start.Month) = 31 AndAlso Date.DaysInMonth(start.AddMonths(1).Year, start.AddMonths(1).Month) < 31
        start = start.AddDays(30).AddHours(10)
        Dim ds As DataSet = Schedules()
        Dim row As DataRow = ds.Tables(SwitchSyncSchedule.TblName).Rows(0)
        row("StartDateTime") = start
        row("RecurrenceInterval") = CByte(DataSync.RecurrenceInterval.Monthly)
        row("DailyWeeklyMonthlyCount") = CByte(1)
        row("MonthInterval") = CByte(1)
        row("MonthTheWeekOrder") = CByte(4)
        row("MonthTheWeekDayType") = CByte(0)

        Assert.Null(Save(ds).Exception)

        Assert.Equal(start, CDate(Schedules().Tables(SwitchSyncSchedule.TblName).Rows(0)("NextDateTime")))
    End Sub

End Class
