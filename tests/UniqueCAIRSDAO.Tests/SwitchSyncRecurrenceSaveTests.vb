' Saves a daily recurrence whose day count is DBNull through SwitchSyncRecurrenceMain.UPDATE and
' reopens it with SELECT, both dispatched by Run through WinServiceController.TransferControl. The
' constructor clears the cached privilege entry, points CoreManager at the shared WinMemoryGroup
' memory and creates the tables before any call; Dispose clears the entry again.
Imports Unique.Utilities
Imports Sch = Unique.CAIRS.Common.Schema
Imports WindowsServiceController

''' <summary>
''' A switch sync project's recurrence as Frm_RecurrenceMain saves it (SwitchSyncRecurrenceMain.UPDATE) with an option
''' that leaves a pattern column empty.
''' </summary>
Public Class SwitchSyncRecurrenceSaveTests
    Implements IClassFixture(Of DaoTestDatabase), IDisposable

    ''' <summary>
    ''' A new instance per test gives each test its own project, so the single daily row read back
    ''' is this test's.
    ''' </summary>
    Private ReadOnly m_project As Guid = Guid.NewGuid

    Public Sub New(db As DaoTestDatabase)
        Unique.Utilities.BaseClass.WinMemoryGroup.Instance().Session.RemoveFromCache("PrivilegeSessionKey")
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                        "SwitchSyncRecurrenceMain", "SwitchSyncDaily", "SwitchSyncWeekly", "SwitchSyncMonthly", "SwitchSyncYearly")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Unique.Utilities.BaseClass.WinMemoryGroup.Instance().Session.RemoveFromCache("PrivilegeSessionKey")
    End Sub

    ''' <summary>
    ''' Alternating key and value pairs go into the state's HashTable; an odd count throws on
    ''' pairs(i + 1).
    ''' </summary>
    Private Shared Function Run(key As String, ParamArray pairs As Object()) As ModelState
        Dim ms As New ModelState(key)
        For i As Integer = 0 To pairs.Length - 1 Step 2
            ms.HashTable(pairs(i)) = pairs(i + 1)
        Next
        WinServiceController.TransferControl(ms, True, False)
        Return ms
    End Function

    <Fact>
    Public Sub AnEveryWeekdayDailyRecurrenceIsSavedWithNoDayCount()
        Dim srm As New Sch.SwitchSyncRecurrenceMain, sd As New Sch.SwitchSyncDaily
        ' The SELECT on the new project supplies the DataSet whose main and daily tables the new
        ' rows are added to.
        Dim ds As DataSet = DirectCast(Run("SwitchSyncRecurrenceMain.SELECT", "GUID", m_project).HashTable("DataSet"), DataSet)
        ' Every weekday from hour 6, no end: the form (DailyTableAddRow) sets the day count to DBNull for this option.
        Dim mainGuid As Guid = Guid.NewGuid
        Dim main As DataRow = ds.Tables(srm.TableName).Rows.Add()
        main(srm.Fn(Sch.SwitchSyncRecurrenceMain.Fields.GUID)) = mainGuid
        main(srm.Fn(Sch.SwitchSyncRecurrenceMain.Fields.StartTime)) = "6"
        main(srm.Fn(Sch.SwitchSyncRecurrenceMain.Fields.StartDate)) = Date.Today.ToShortDateString
        main(srm.Fn(Sch.SwitchSyncRecurrenceMain.Fields.EndDateType)) = Sch.SwitchSyncRecurrenceMain.EndDateType.NoEndDate
        main(srm.Fn(Sch.SwitchSyncRecurrenceMain.Fields.SwitchSyncProjectGUID)) = m_project
        main(srm.Fn(Sch.SwitchSyncRecurrenceMain.Fields.RecurrencePattern)) = "Daily"
        Dim daily As DataRow = ds.Tables(sd.TableName).Rows.Add()
        daily(sd.Fn(Sch.SwitchSyncDaily.Fields.GUID)) = Guid.NewGuid
        daily(sd.Fn(Sch.SwitchSyncDaily.Fields.RequestMainGUID)) = mainGuid
        daily(sd.Fn(Sch.SwitchSyncDaily.Fields.DayOption)) = Sch.SwitchSyncDaily.DayOption.EveryWeekDay
        ' DBNull rather than a number is the case under test: the save must accept an empty day
        ' count.
        daily(sd.Fn(Sch.SwitchSyncDaily.Fields.NumberOfDays)) = DBNull.Value

        Dim saved As ModelState = Run("SwitchSyncRecurrenceMain.UPDATE", "DataSet", ds)

        Assert.Null(saved.Exception)
        ' Errors can come back as an exception or as an ErrorMsg entry, so both must be absent.
        Assert.Null(saved.HashTable("ErrorMsg"))
        Dim reopened As DataRow = DirectCast(Run("SwitchSyncRecurrenceMain.SELECT", "GUID", m_project).HashTable("DataSet"), DataSet).Tables(sd.TableName).Rows.Cast(Of DataRow).Single()
        ' CByte on both sides hands Assert.Equal two values of one type, since the enum and the
        ' stored column value need not share a type.
        Assert.Equal(CByte(Sch.SwitchSyncDaily.DayOption.EveryWeekDay), CByte(reopened(sd.Fn(Sch.SwitchSyncDaily.Fields.DayOption))))
        ' The day count stays null after the round trip rather than turning into 0 or an empty
        ' string.
        Assert.True(IsDBNull(reopened(sd.Fn(Sch.SwitchSyncDaily.Fields.NumberOfDays))))
    End Sub

End Class
