' Drives the switch sync project handlers end to end: each test builds a ModelState through Run,
' hands it to WinServiceController.TransferControl, and reads the handler's output back from the
' same state or by direct SQL. The constructor must run before any call, because it resets the
' cached privilege entry, points CoreManager at the shared WinMemoryGroup memory and creates every
' table the handlers touch. Dispose clears the privilege entry again. All tests share the
' fixture's database, and their rows are kept apart by the new project GUID each test instance
' takes.
Imports Unique.Utilities
Imports Sch = Unique.CAIRS.Common.Schema
Imports WindowsServiceController

''' <summary>
''' A switch sync project's Association and Recurrence as its windows save and reopen them: the associations
''' (Frm_SwitchSyncProjectAssociationDetails: SwitchSyncFieldAssociation.INSERT and SELECT) and the recurrence
''' (Frm_RecurrenceMain: SwitchSyncRecurrenceMain.SELECT, UPDATE and DELETE, each with the project's GUID).
''' </summary>
Public Class SwitchSyncProjectSettingsTests
    Implements IClassFixture(Of DaoTestDatabase), IDisposable

    Private ReadOnly m_db As DaoTestDatabase
    ''' <summary>
    ''' xUnit makes a new instance for each test, so every test gets its own project GUID and its
    ''' SELECTs see only its own rows.
    ''' </summary>
    Private ReadOnly m_project As Guid = Guid.NewGuid

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.Utilities.BaseClass.WinMemoryGroup.Instance().Session.RemoveFromCache("PrivilegeSessionKey")
        ' Handlers reach their memory through CoreManager.Value; this gives it the same
        ' WinMemoryGroup instance whose session was just cleared.
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                        "SwitchSyncFieldAssociation", "SwitchSyncRecurrenceMain", "SwitchSyncDaily", "SwitchSyncWeekly", "SwitchSyncMonthly", "SwitchSyncYearly", "SwitchSyncAdvancedDefault")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Unique.Utilities.BaseClass.WinMemoryGroup.Instance().Session.RemoveFromCache("PrivilegeSessionKey")
    End Sub

    ''' <summary>
    ''' Reads pairs as alternating key and value, so Run("X.SELECT", "GUID", g) sets
    ''' HashTable("GUID") to g; an odd count makes pairs(i + 1) throw. Outputs and any exception
    ''' come back on the returned state.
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
    Public Sub AnAssociationIsSavedAndReadBackForItsProject()
        ' The window's rows (SaveData): a PortDetail field with its value, under the project.
        Dim assoc As New Sch.SwitchSyncFieldAssociation
        Dim t As New DataTable(assoc.TableName)
        For Each f As DBField In assoc.DBFields
            ' Column names come from the schema's fields, typed Guid when the name ends in GUID
            ' and String otherwise, so the INSERT gets the column set the schema defines.
            t.Columns.Add(f.PermName, If(f.PermName.EndsWith("GUID"), GetType(Guid), GetType(String)))
        Next
        ' Values are positional in DBFields order, and the asserts expect Card_Type as the
        ' internal column name and "18" as the default value, so a change in the schema's field
        ' order would shift them into other columns.
        t.Rows.Add(Guid.NewGuid, m_project, "Card_Type", "PortDetail", DBNull.Value, "18")
        Dim ds As New DataSet
        ds.Tables.Add(t)

        Assert.Null(Run("SwitchSyncFieldAssociation.INSERT", "DataSet", ds).Exception)

        Dim read As ModelState = Run("SwitchSyncFieldAssociation.SELECT", "GUID", m_project)
        Assert.Null(read.Exception)
        ' Single fails unless exactly one association exists for the project, which holds because
        ' m_project is new for this test.
        Dim row As DataRow = DirectCast(read.HashTable("DataSet"), DataSet).Tables(0).Rows.Cast(Of DataRow).Single()
        Assert.Equal("Card_Type", row(assoc.Fn(Sch.SwitchSyncFieldAssociation.Fields.InternalColumnName)))
        Assert.Equal("18", row(assoc.Fn(Sch.SwitchSyncFieldAssociation.Fields.DefaultValue)))
    End Sub

    <Fact>
    Public Sub ADailyRecurrenceIsSavedReopenedAndRemoved()
        Dim srm As New Sch.SwitchSyncRecurrenceMain, sd As New Sch.SwitchSyncDaily
        ' On a new project the SELECT returns a DataSet that already holds the main and daily
        ' tables under their schema names, so new rows are added to it rather than building tables
        ' by hand.
        Dim ds As DataSet = DirectCast(Run("SwitchSyncRecurrenceMain.SELECT", "GUID", m_project).HashTable("DataSet"), DataSet)
        ' Every 2 days from hour 6, no end: the rows Frm_RecurrenceMain's OK builds (RowsToBeUpdated_in_DsRecurrence).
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
        daily(sd.Fn(Sch.SwitchSyncDaily.Fields.DayOption)) = Sch.SwitchSyncDaily.DayOption.EveryX_Days
        daily(sd.Fn(Sch.SwitchSyncDaily.Fields.NumberOfDays)) = "2"

        Dim saved As ModelState = Run("SwitchSyncRecurrenceMain.UPDATE", "DataSet", ds)
        Assert.Null(saved.Exception)
        ' A failure can come back either as an exception or as an ErrorMsg entry, so both are
        ' checked.
        Assert.Null(saved.HashTable("ErrorMsg"))

        Dim reopened As DataSet = DirectCast(Run("SwitchSyncRecurrenceMain.SELECT", "GUID", m_project).HashTable("DataSet"), DataSet)
        Assert.Equal("Daily", reopened.Tables(srm.TableName).Rows.Cast(Of DataRow).Single()(srm.Fn(Sch.SwitchSyncRecurrenceMain.Fields.RecurrencePattern)))
        ' It was written as the string "2"; CInt compares it as the number 2 whatever type the
        ' column returns.
        Assert.Equal(2, CInt(reopened.Tables(sd.TableName).Rows.Cast(Of DataRow).Single()(sd.Fn(Sch.SwitchSyncDaily.Fields.NumberOfDays))))

        Dim removed As ModelState = Run("SwitchSyncRecurrenceMain.DELETE", "DataSet", reopened, "GUID", m_project)
        Assert.Null(removed.HashTable("ErrorMsg"))
        Assert.Empty(DirectCast(Run("SwitchSyncRecurrenceMain.SELECT", "GUID", m_project).HashTable("DataSet"), DataSet).Tables(srm.TableName).Rows)
    End Sub

    <Fact>
    Public Sub SavingOneProjectsAdvancedDefaultsKeepsAnotherProjects()
        ' The Advanced window's options saved as defaults (SwitchSyncProject.UPDATE.AdvancedDefaults), first for another project, then for this one.
        Dim other As Guid = Guid.NewGuid
        ' The other project saves first, so the count below shows whether this project's later
        ' save left the other's row in place.
        For Each project As Guid In {other, m_project}
            Dim t As New DataTable("SwitchSyncAdvancedInstance")
            t.Columns.Add("GUID", GetType(Guid))
            t.Columns.Add("SwitchSyncLogGUID", GetType(Guid))
            t.Columns.Add("Advanced_Sync_Option", GetType(String))
            t.Rows.Add(Guid.NewGuid, project, "SkipDeletes")
            Dim ds As New DataSet
            ds.Tables.Add(t)
            Assert.Null(Run("SwitchSyncProject.UPDATE.AdvancedDefaults", "GUID", project, "DataSet", ds).Exception)
        Next

        ' 1 means the other project's default survived; a save that cleared every project's
        ' defaults would give 0.
        Assert.Equal(1, CInt(DaoTestDatabase.Execute(m_db.ConnectionString, "SELECT COUNT(*) FROM SwitchSyncAdvancedDefault WHERE SwitchSyncProjectGUID = '" & other.ToString & "'")))
    End Sub

End Class
