' Edits the daily, weekly or monthly recurrence of one row in a switch sync schedule table and
' sends sync requests for a switch. LoadSwitchSyncInfo fetches the schedule DataSet through a
' SELECT ModelState keyed on m_SwitchGUID and m_SyncType, and LoadModToForm copies row
' m_ScheduleRow into the controls. SaveSchedule validates the chosen pattern, SaveFormToMod writes
' the controls back into that same row, an UPDATE ModelState carries the DataSet, and the form
' reloads. m_dsScheduleData and m_ScheduleRow are the state all of these share, and a grid click
' is what changes the row. GetMainFormLoaded and LoadSwitchGUIDToRecurrence must run before the
' first load or grid click, because both values are read there without checks.
Imports Unique.CAIRS.Common.Schema.DataSync
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities

Public Class Frm_SwitchSyncRecurrence

    ' class variables
    Private m_SwitchGUID As Guid
    ''' <summary>
    ''' List index of the schedule row being edited, used to index Rows in every load and save; it
    ''' is 0 until GridClick sets it from the selected grid row.
    ''' </summary>
    Private m_ScheduleRow As Byte
    ''' <summary>
    ''' Sync type sent with the SELECT request; GridClick sets it from the clicked row's SyncType
    ''' cell.
    ''' </summary>
    Private m_SyncType As Byte
    Private m_OutofSyncCount As Integer
    ''' <summary>
    ''' DataSet returned by the last SELECT; the save and remove requests send this same object back
    ''' after SaveFormToMod has changed it in place.
    ''' </summary>
    Private m_dsScheduleData As DataSet
    Private m_RequestID As Guid
    ''' <summary>
    ''' Owner form notified after each grid click; GridClick dereferences it, so GetMainFormLoaded
    ''' must have run first.
    ''' </summary>
    Private m_SettingsSwitchSyncMain As Frm_SettingsSwitchSyncMain

#Region "form events"

    Private Sub Frm_SwitchSyncRecurrence_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' Brings the daily group to the top of the z-order at load; visibility is still decided
        ' later by LoadModToForm and the interval MouseDown handlers.
        grpDaily.BringToFront()
    End Sub

#End Region

#Region "main form interactivity"

    Public Sub GetMainFormLoaded(ByVal SettingsSwitchSyncMain As Frm_SettingsSwitchSyncMain)
        m_SettingsSwitchSyncMain = SettingsSwitchSyncMain
    End Sub

    Public Sub LoadSwitchGUIDToRecurrence(ByVal SwitchGUID As Guid)
        m_SwitchGUID = SwitchGUID
    End Sub

#End Region

#Region "Send command to switch"

    ''' <summary>
    ''' First, gets the latest script list.
    ''' Then, Adds request to switchsynclog table
    ''' </summary>
    Public Function SendSwitchCommand(ByVal switchGUID As Guid, ByVal switchType As Byte, ByVal syncType As Byte, Optional ByVal dumpRange As String = "x") As Guid
        ' Two calls are chained here: the ModelState that GetScriptList returns is passed into
        ' AddRequest, so the request is built on the fetched script list.
        Dim wfi As New Unique.CAIRS.Common.SwitchSync
        Dim mdlState As ModelState

        mdlState = wfi.GetScriptList(switchGUID, False)
        WinController.TransferControl(mdlState, Me, True)

        ' The three False/"" arguments and dumpRange (default "x") are passed through unchanged;
        ' the return values of TransferControl are not checked before RequestId is read.
        mdlState = wfi.AddRequest(mdlState, switchGUID, switchType, syncType, False, dumpRange, "", "")
        WinController.TransferControl(mdlState, Me, True)
        ' RequestId is read from the HashTable of the AddRequest result; the cast throws if that
        ' key is missing or is not a Guid.
        Dim requestID As Guid = CType(mdlState.HashTable("RequestId"), Guid)
        Return requestID
    End Function

    Public Sub SaveRequestIDToLog(ByVal SwitchGUID As Guid, ByVal SyncType As Byte, ByVal RequestID As Guid)
        ' Packs the switch, sync type and request id into one UPDATE ModelState; nothing is
        ' returned and the TransferControl result is ignored.
        Dim mdlstate As New ModelState("SwitchSync.UPDATE.SAVEREQUESTIDTOSWITCHSYNCLOG_EWSD")
        mdlstate.HashTable("SwitchGUID") = SwitchGUID
        mdlstate.HashTable("SyncType") = SyncType
        mdlstate.HashTable("RequestId") = RequestID
        WinController.TransferControl(mdlstate, Me, True)
    End Sub

#End Region

#Region "save/remove schedule"

    ''' <summary>
    ''' Saves form -> modstate -> DS -> DB
    ''' </summary>
    Public Function SaveSchedule() As Boolean
        ' Checks only the radio choices and the monthly day limit; number parsing happens later in
        ' the SaveFormToMod helpers. Any path that shows a message without saving falls through to
        ' Return False.
        If radIntervalMonthly.Checked Then
            ' formats monthly recurrence into integer
            If radMonthlyDay.Checked Then
                ' CByte throws on text that is not a whole number from 0 to 255, so only values up
                ' to 255 reach the range checks below.
                Dim monthlyRecur As Byte = CByte(txtMonthlyDay1.Text)

                ' inserts logic (the 29th, 30th, or 31st of each month)
                If monthlyRecur > 31 Then
                    ' a day must be between 1 and 31
                    DisplayMessage.ShowMessage("The recurrence pattern is not valid.", MsgBoxStyle.Information, Nothing)
                    ' For example, a day of 32 stops here without saving, while a day of 30 shows
                    ' a warning and still saves.
                    Return False
                ElseIf monthlyRecur > 28 Then
                    ' some months have 29, 30, or 31 days
                    DisplayMessage.ShowMessage("Some months have fewer than " & monthlyRecur & " days. For these months, the occurrence will fall on the last day of the month.", MsgBoxStyle.Information, Nothing)
                    Return SaveSyncSchedule()
                Else
                    Return SaveSyncSchedule()
                End If
                ' if it is the nth d of every p month(s)
            ElseIf radMonthlyThe.Checked Then
                ' The "the nth day of every p months" pattern has no extra checks; its combo texts
                ' are mapped to numbers in SaveFormToMod_Monthly.
                Return SaveSyncSchedule()
            Else
                DisplayMessage.ShowMessage("Error, Recurrence pattern does not exist", MsgBoxStyle.Exclamation, Nothing)
            End If


        ElseIf radIntervalWeekly.Checked Then
            ' A weekly pattern needs at least one weekday ticked; with none ticked, the save is
            ' refused.
            If chkSunday.Checked = True _
            Or chkMonday.Checked = True _
            Or chkTuesday.Checked = True _
            Or chkWednesday.Checked = True _
            Or chkThursday.Checked = True _
            Or chkFriday.Checked = True _
            Or chkSaturday.Checked = True Then
                Return SaveSyncSchedule()
            Else
                DisplayMessage.ShowMessage("The recurrence pattern is not valid.", MsgBoxStyle.Information, Nothing)
            End If
        ElseIf radIntervalDaily.Checked Then
            ' save radio button settings
            If radDailyEvery.Checked Then
                ' Both daily variants save the same way; SaveFormToMod_Daily records which one was
                ' chosen.
                Return SaveSyncSchedule()
            ElseIf radDailyWeekday.Checked Then
                Return SaveSyncSchedule()
            Else
                DisplayMessage.ShowMessage("Error, Recurrence pattern does not exist.", MsgBoxStyle.Exclamation, Nothing)
            End If
        Else
            DisplayMessage.ShowMessage("Error, Recurrence pattern does not exist.", MsgBoxStyle.Exclamation, Nothing)
        End If
        Return False
    End Function

    ''' <summary>
    ''' Returns False and leaves cmdRemove unchanged when the UPDATE transfer fails, so a failed
    ''' save does not reload the grid.
    ''' </summary>
    Private Function SaveSyncSchedule() As Boolean
        Dim mdlstate As New ModelState("SwitchSyncManagement.UPDATE.SAVESCHEDULE")
        ' The row must be written before the DataSet goes into the HashTable, because the DataSet
        ' itself is sent, not a copy of the controls.
        SaveFormToMod(m_dsScheduleData)
        mdlstate.HashTable("DataSet") = m_dsScheduleData
        mdlstate.HashTable("ScheduleRow") = m_ScheduleRow

        Dim transfer As Boolean = WinController.TransferControl(mdlstate, Me, True)
        If Not transfer Then
            Return False
        End If
        ' enables the remove recurrence button
        cmdRemove.Enabled = True

        ' Reloads with a grid rebuild so the grid shows the saved NextDateTime. The rebuild
        ' selects the grid row at m_ScheduleRow.
        LoadSwitchSyncInfo(False)
        Return True
    End Function

    ''' <summary>
    ''' Converts the form into DataSet
    ''' </summary>
    Private Sub SaveFormToMod(ByVal dsScheduleData As DataSet)
        ' Writes the chosen interval as 0 daily, 1 weekly or 2 monthly; LoadModToForm reads the
        ' same codes. If no interval radio is checked, recurrenceType stays 0.
        Dim ssSchedule As New SwitchSyncSchedule
        Dim nextDateTime As DateTime
        Dim recurrenceType As Byte

        If radIntervalDaily.Checked Then
            recurrenceType = 0
            SaveFormToMod_Daily(dsScheduleData)
        ElseIf radIntervalWeekly.Checked Then
            recurrenceType = 1
            SaveFormToMod_Weekly(dsScheduleData)
        ElseIf radIntervalMonthly.Checked Then
            recurrenceType = 2
            SaveFormToMod_Monthly(dsScheduleData)
        End If

        ' Initial best time of day
        nextDateTime = datRange.Value.Date + datAppointment.Value.TimeOfDay
        ' The combined value goes to StartDateTime, while the loader reads NextDateTime back after
        ' the reload.
        dsScheduleData.Tables(ssSchedule.TableName).Rows(m_ScheduleRow).Item(ssSchedule.Fn(SwitchSyncSchedule.Fields.StartDateTime, False)) = nextDateTime
        dsScheduleData.Tables(ssSchedule.TableName).Rows(m_ScheduleRow).Item(ssSchedule.Fn(SwitchSyncSchedule.Fields.RecurrenceInterval, False)) = recurrenceType


    End Sub
    'Daily Interval: 0=every xdays 1=every weekday
    Private Sub SaveFormToMod_Daily(ByVal dsScheduleData As DataSet)
        Dim ssSchedule As New SwitchSyncSchedule
        Dim dateInterval As Byte
        Dim recurrenceInterval As Byte

        ' If neither daily radio is checked, dateInterval stays 0, the "every N days" code.
        If radDailyEvery.Checked Then
            dateInterval = 0
        ElseIf radDailyWeekday.Checked Then
            dateInterval = 1
        End If

        ' The count field is shared by all three intervals; CByte throws for text outside 0 to
        ' 255.
        recurrenceInterval = CByte(txtDailyEvery.Text)

        ' Update dataset
        dsScheduleData.Tables(ssSchedule.TableName).Rows(m_ScheduleRow).Item(ssSchedule.Fn(SwitchSyncSchedule.Fields.DailyWeeklyMonthlyCount, False)) _
            = recurrenceInterval

        dsScheduleData.Tables(ssSchedule.TableName).Rows(m_ScheduleRow).Item(ssSchedule.Fn(SwitchSyncSchedule.Fields.DailyInterval, False)) _
            = dateInterval
    End Sub
    ' copies all weekly recurrence settings from the form to the mod structure
    Private Sub SaveFormToMod_Weekly(ByVal dsScheduleData As DataSet)
        Dim ssSchedule As New SwitchSyncSchedule
        Dim recurrenceInterval As Byte

        ' Weekly repeat count; it lands in the same DailyWeeklyMonthlyCount field that the daily
        ' and monthly savers use.
        recurrenceInterval = CByte(txtWeeklyRecur.Text)

        ' Update DS
        dsScheduleData.Tables(ssSchedule.TableName).Rows(m_ScheduleRow).Item(ssSchedule.Fn(SwitchSyncSchedule.Fields.DailyWeeklyMonthlyCount, False)) _
        = recurrenceInterval

        ' Update DS
        dsScheduleData.Tables(ssSchedule.TableName).Rows(m_ScheduleRow).Item(ssSchedule.Fn(SwitchSyncSchedule.Fields.Sunday, False)) _
        = chkSunday.Checked

        dsScheduleData.Tables(ssSchedule.TableName).Rows(m_ScheduleRow).Item(ssSchedule.Fn(SwitchSyncSchedule.Fields.Monday, False)) _
        = chkMonday.Checked

        dsScheduleData.Tables(ssSchedule.TableName).Rows(m_ScheduleRow).Item(ssSchedule.Fn(SwitchSyncSchedule.Fields.Tuesday, False)) _
        = chkTuesday.Checked

        dsScheduleData.Tables(ssSchedule.TableName).Rows(m_ScheduleRow).Item(ssSchedule.Fn(SwitchSyncSchedule.Fields.Wednesday, False)) _
        = chkWednesday.Checked

        dsScheduleData.Tables(ssSchedule.TableName).Rows(m_ScheduleRow).Item(ssSchedule.Fn(SwitchSyncSchedule.Fields.Thursday, False)) _
        = chkThursday.Checked

        dsScheduleData.Tables(ssSchedule.TableName).Rows(m_ScheduleRow).Item(ssSchedule.Fn(SwitchSyncSchedule.Fields.Friday, False)) _
        = chkFriday.Checked

        dsScheduleData.Tables(ssSchedule.TableName).Rows(m_ScheduleRow).Item(ssSchedule.Fn(SwitchSyncSchedule.Fields.Saturday, False)) _
        = chkSaturday.Checked
    End Sub

    ''' <summary>
    ''' Writes both monthly variants every time: the day-of-month number and the "the nth weekday"
    ''' pair. MonthInterval records which one is active, so switching between them on a later edit
    ''' keeps the other's values.
    ''' </summary>
    Private Sub SaveFormToMod_Monthly(ByVal dsScheduleData As DataSet)
        Dim ssSchedule As New SwitchSyncSchedule
        Dim recurrenceInterval As Byte
        Dim monthType As Byte
        Dim monthlyFirstNumber As Byte
        Dim monthlyTheLast As Byte

        ' monthType 0 means day N of the month and 1 means "the nth ..."; with neither radio
        ' checked it stays 0.
        If radMonthlyDay.Checked Then
            monthType = 0
        ElseIf radMonthlyThe.Checked Then
            monthType = 1
        End If

        ' The month repeat count is read from txtMonthlyDay2; the TextChanged handlers keep it
        ' equal to txtMonthlyThe, so either box gives the same value.
        recurrenceInterval = CByte(txtMonthlyDay2.Text)
        ' added in EWSD-258 and changed to update ModState in EWSD-300
        dsScheduleData.Tables(ssSchedule.TableName).Rows(m_ScheduleRow).Item(ssSchedule.Fn(SwitchSyncSchedule.Fields.MonthDayNumber, False)) _
       = CType(txtMonthlyDay1.Text, Byte)

        ' added in EWSD-258
        If cmbMonthlyThe1.Text = MonthDayNumber.First.ToString Then
            monthlyFirstNumber = 0
        ElseIf cmbMonthlyThe1.Text = MonthDayNumber.Second.ToString Then
            monthlyFirstNumber = 1
        ElseIf cmbMonthlyThe1.Text = MonthDayNumber.Third.ToString Then
            monthlyFirstNumber = 2
        ElseIf cmbMonthlyThe1.Text = MonthDayNumber.Fourth.ToString Then
            monthlyFirstNumber = 3
        ElseIf cmbMonthlyThe1.Text = MonthDayNumber.Last.ToString Then
            monthlyFirstNumber = 4
        End If

        ' Day-type codes: Day 0, Friday 1, Saturday 2, Weekday 3, Weekendday 4, Sunday 5 through
        ' Thursday 9. LoadModToForm_Monthly inverts this exact table, so both must change
        ' together. Unmatched text leaves 0.
        If cmdMonthlyThe2.Text = MonthTheWeekOrder.Day.ToString Then
            monthlyTheLast = 0
        ElseIf cmdMonthlyThe2.Text = MonthTheWeekOrder.Weekday.ToString Then
            monthlyTheLast = 3
        ElseIf cmdMonthlyThe2.Text = MonthTheWeekOrder.Weekendday.ToString Then
            monthlyTheLast = 4
        ElseIf cmdMonthlyThe2.Text = MonthTheWeekOrder.Sunday.ToString Then
            monthlyTheLast = 5
        ElseIf cmdMonthlyThe2.Text = MonthTheWeekOrder.Monday.ToString Then
            monthlyTheLast = 6
        ElseIf cmdMonthlyThe2.Text = MonthTheWeekOrder.Tuesday.ToString Then
            monthlyTheLast = 7
        ElseIf cmdMonthlyThe2.Text = MonthTheWeekOrder.Wednesday.ToString Then
            monthlyTheLast = 8
        ElseIf cmdMonthlyThe2.Text = MonthTheWeekOrder.Thursday.ToString Then
            monthlyTheLast = 9
        ElseIf cmdMonthlyThe2.Text = MonthTheWeekOrder.Friday.ToString Then
            monthlyTheLast = 1
        ElseIf cmdMonthlyThe2.Text = MonthTheWeekOrder.Saturday.ToString Then
            monthlyTheLast = 2
        End If

        dsScheduleData.Tables(ssSchedule.TableName).Rows(m_ScheduleRow).Item(ssSchedule.Fn(SwitchSyncSchedule.Fields.MonthTheWeekDayType, False)) _
            = monthlyTheLast

        dsScheduleData.Tables(ssSchedule.TableName).Rows(m_ScheduleRow).Item(ssSchedule.Fn(SwitchSyncSchedule.Fields.MonthTheWeekOrder, False)) _
            = monthlyFirstNumber

        ' Update DS
        dsScheduleData.Tables(ssSchedule.TableName).Rows(m_ScheduleRow).Item(ssSchedule.Fn(SwitchSyncSchedule.Fields.MonthInterval, False)) _
            = monthType

        dsScheduleData.Tables(ssSchedule.TableName).Rows(m_ScheduleRow).Item(ssSchedule.Fn(SwitchSyncSchedule.Fields.DailyWeeklyMonthlyCount, False)) _
            = recurrenceInterval
    End Sub

    ''' <summary>
    ''' Sends the current DataSet and row to the DELETE request and then reloads with a grid
    ''' rebuild, whatever the transfer returned.
    ''' </summary>
    Public Sub RemoveSyncSchedule()
        Dim mdlstate As New ModelState("SwitchSyncManagement.DELETE.REMOVESCHEDULE")
        mdlstate.HashTable("DataSet") = m_dsScheduleData
        mdlstate.HashTable("ScheduleRow") = m_ScheduleRow
        WinController.TransferControl(mdlstate, Me, True)
        LoadSwitchSyncInfo(False)
    End Sub


#End Region

#Region "load module to form"

    ''' <summary>
    ''' Loads DataSet -> modstate -> Form
    ''' </summary>
    Public Sub LoadSwitchSyncInfo(Optional ByVal DoNotReloadSyncTypeGrid As Boolean = False)
        ' Read from the response but not used further.
        Dim existingSchedule As Boolean
        Dim ssSchedule As New SwitchSyncSchedule
        Dim mdlstate As New ModelState("SwitchSyncManagement.SELECT.SELECTSCHEDULE")


        ' Load switch info
        mdlstate.HashTable("SwitchGUID") = m_SwitchGUID
        mdlstate.HashTable("SyncType") = m_SyncType
        ' On a failed transfer the method exits before touching m_dsScheduleData, so the form
        ' keeps the DataSet from the previous load.
        If Not WinController.TransferControl(mdlstate, Me, True) Then
            DisplayMessage.ShowMessage("Unexpected error in Actions.SwitchSync.SelectSchedule, contact Northwind Support.", MsgBoxStyle.OkOnly, Nothing)
            Exit Sub
        End If
        existingSchedule = CType(mdlstate.HashTable("existingSchedule"), Boolean)
        ' Replaces the shared DataSet; the save and remove requests that follow send this new
        ' object.
        m_dsScheduleData = CType(mdlstate.HashTable("DataSet"), DataSet)

        ' The controls are filled before the grid rebuild, so a rebuild cannot change which row
        ' the form shows.
        LoadModToForm(m_dsScheduleData)

        ' Update the sync type grid
        If Not DoNotReloadSyncTypeGrid Then
            Me.ugridScheduleData.DataSource = m_dsScheduleData.Tables(ssSchedule.TableName)
            ' The grid gets a direct DataSource and also its own InitControl with the whole
            ' DataSet.
            Me.grdScheduleData.InitControl(m_dsScheduleData, False, 0, True)

            ' Selects the row at m_ScheduleRow so the grid matches the edited row. That value
            ' only changes in GridClick.
            Me.grdScheduleData.UltraGrid.Rows.GetRowWithListIndex(m_ScheduleRow).Selected = True

            ' Widens the SyncType column to 200 after each rebind.
            Me.grdScheduleData.UltraGrid.DisplayLayout.Bands(0).Columns(SwitchSyncSchedule.Fields.SyncType.ToString()).Width = 200
        End If

    End Sub

    ''' <summary>
    ''' Fills the pickers, the interval radio, the group visibility and the interval-specific fields
    ''' from row m_ScheduleRow. A RecurrenceInterval other than 0, 1 or 2 changes only the pickers.
    ''' </summary>
    Private Sub LoadModToForm(ByVal dsScheduleData As DataSet)
        Dim ssSchedule As New SwitchSyncSchedule
        Dim nextDateTime As DateTime

        Dim recurrenceType As Byte

        ' A schedule not yet set has no next run (DBNull): the pickers show now, as a click on its row sets them.
        nextDateTime = ConvHelper.TryDate(dsScheduleData.Tables(ssSchedule.TableName).Rows(m_ScheduleRow).Item(ssSchedule.Fn(SwitchSyncSchedule.Fields.NextDateTime, False)), Now)
        ' The cast throws if RecurrenceInterval is DBNull, unlike NextDateTime, which has a
        ' fallback.
        recurrenceType = CType(dsScheduleData.Tables(ssSchedule.TableName).Rows(m_ScheduleRow).Item(ssSchedule.Fn(SwitchSyncSchedule.Fields.RecurrenceInterval, False)), Byte)


        ' Set the date time of the appointment
        datAppointment.Value = nextDateTime
        ' Setting datRange fires datRange_ValueChanged, which still sees the previously checked
        ' interval radio. The per-interval loader below runs afterwards, so the stored values
        ' overwrite anything that handler derived.
        datRange.Value = nextDateTime

        ' Update visible options based on the recurrenceType (Daily/Weekly/Monthly)
        If recurrenceType = 0 Then
            radIntervalDaily.Checked = True
            grpDaily.Visible = True
            grpWeekly.Visible = False
            grpMonthly.Visible = False
            LoadModToForm_Daily(dsScheduleData)
        ElseIf recurrenceType = 1 Then
            radIntervalWeekly.Checked = True
            grpDaily.Visible = False
            grpWeekly.Visible = True
            grpMonthly.Visible = False
            LoadModToForm_Weekly(dsScheduleData)
        ElseIf recurrenceType = 2 Then
            radIntervalMonthly.Checked = True
            grpDaily.Visible = False
            grpWeekly.Visible = False
            grpMonthly.Visible = True
            LoadModToForm_Monthly(dsScheduleData)
        End If
    End Sub

    Private Sub LoadModToForm_Daily(ByVal dsScheduleData As DataSet)
        Dim ssSchedule As New SwitchSyncSchedule
        Dim dateInterval As Byte
        Dim recurrenceInterval As Byte

        ' DailyInterval 0 checks "every N days" and 1 checks "every weekday"; any other value
        ' leaves both radios as they were.
        dateInterval = CType(dsScheduleData.Tables(ssSchedule.TableName).Rows(m_ScheduleRow).Item(ssSchedule.Fn(SwitchSyncSchedule.Fields.DailyInterval, False)), Byte)
        recurrenceInterval = CType(dsScheduleData.Tables(ssSchedule.TableName).Rows(m_ScheduleRow).Item(ssSchedule.Fn(SwitchSyncSchedule.Fields.DailyWeeklyMonthlyCount, False)), Byte)

        If dateInterval = 0 Then
            radDailyEvery.Checked = True
        ElseIf dateInterval = 1 Then
            radDailyWeekday.Checked = True
        End If

        ' Writing the count fires txtDailyEvery_TextChanged, which copies it into the weekly and
        ' both monthly count boxes.
        txtDailyEvery.Text = CStr(recurrenceInterval)
    End Sub
    Private Sub LoadModToForm_Weekly(ByVal dsScheduleData As DataSet)
        Dim ssSchedule As New SwitchSyncSchedule
        Dim recurrenceInterval As Byte

        recurrenceInterval = CType(dsScheduleData.Tables(ssSchedule.TableName).Rows(m_ScheduleRow).Item(ssSchedule.Fn(SwitchSyncSchedule.Fields.DailyWeeklyMonthlyCount, False)), Byte)

        ' The count text is set before the checkboxes; its TextChanged copies it into the daily
        ' and monthly boxes.
        txtWeeklyRecur.Text = CStr(recurrenceInterval)

        ' Each DBNull day column throws on the Boolean cast, so a weekly row needs all seven
        ' flags.
        chkSunday.Checked = CType(dsScheduleData.Tables(ssSchedule.TableName).Rows(m_ScheduleRow).Item(ssSchedule.Fn(SwitchSyncSchedule.Fields.Sunday, False)), Boolean)
        chkMonday.Checked = CType(dsScheduleData.Tables(ssSchedule.TableName).Rows(m_ScheduleRow).Item(ssSchedule.Fn(SwitchSyncSchedule.Fields.Monday, False)), Boolean)
        chkTuesday.Checked = CType(dsScheduleData.Tables(ssSchedule.TableName).Rows(m_ScheduleRow).Item(ssSchedule.Fn(SwitchSyncSchedule.Fields.Tuesday, False)), Boolean)
        chkWednesday.Checked = CType(dsScheduleData.Tables(ssSchedule.TableName).Rows(m_ScheduleRow).Item(ssSchedule.Fn(SwitchSyncSchedule.Fields.Wednesday, False)), Boolean)
        chkThursday.Checked = CType(dsScheduleData.Tables(ssSchedule.TableName).Rows(m_ScheduleRow).Item(ssSchedule.Fn(SwitchSyncSchedule.Fields.Thursday, False)), Boolean)
        chkFriday.Checked = CType(dsScheduleData.Tables(ssSchedule.TableName).Rows(m_ScheduleRow).Item(ssSchedule.Fn(SwitchSyncSchedule.Fields.Friday, False)), Boolean)
        chkSaturday.Checked = CType(dsScheduleData.Tables(ssSchedule.TableName).Rows(m_ScheduleRow).Item(ssSchedule.Fn(SwitchSyncSchedule.Fields.Saturday, False)), Boolean)

    End Sub

    ''' <summary>
    ''' Reverses SaveFormToMod_Monthly: the radio from MonthInterval, the day box from
    ''' MonthDayNumber, and the combos from the two code tables.
    ''' </summary>
    Private Sub LoadModToForm_Monthly(ByVal dsScheduleData As DataSet)
        Dim ssSchedule As New SwitchSyncSchedule
        Dim recurrenceInterval As Byte
        Dim monthType As Byte
        Dim monthlyMonthDay1 As Byte
        Dim monthlyTheLast As Byte
        Dim monthlyThe2 As Byte

        recurrenceInterval = CType(dsScheduleData.Tables(ssSchedule.TableName).Rows(m_ScheduleRow).Item(ssSchedule.Fn(SwitchSyncSchedule.Fields.DailyWeeklyMonthlyCount, False)), Byte)
        monthType = CType(dsScheduleData.Tables(ssSchedule.TableName).Rows(m_ScheduleRow).Item(ssSchedule.Fn(SwitchSyncSchedule.Fields.MonthInterval, False)), Byte)

        If monthType = 0 Then
            radMonthlyDay.Checked = True
        ElseIf monthType = 1 Then
            radMonthlyThe.Checked = True
        End If

        monthlyMonthDay1 = CType(dsScheduleData.Tables(ssSchedule.TableName).Rows(m_ScheduleRow).Item(ssSchedule.Fn(SwitchSyncSchedule.Fields.MonthDayNumber, False)), Byte)

        txtMonthlyDay1.Text = CStr(monthlyMonthDay1)
        ' The count goes into both monthly count boxes (txtMonthlyDay2 here and txtMonthlyThe
        ' below), and each box's TextChanged copies it onward.
        txtMonthlyDay2.Text = CStr(recurrenceInterval)

        monthlyThe2 = CType(dsScheduleData.Tables(ssSchedule.TableName).Rows(m_ScheduleRow).Item(ssSchedule.Fn(SwitchSyncSchedule.Fields.MonthTheWeekOrder, False)), Byte)
        monthlyTheLast = CType(dsScheduleData.Tables(ssSchedule.TableName).Rows(m_ScheduleRow).Item(ssSchedule.Fn(SwitchSyncSchedule.Fields.MonthTheWeekDayType, False)), Byte)

        ' Inverts the 0 to 4 ordinal codes; another value leaves the combo text unchanged.
        If monthlyThe2 = 0 Then
            cmbMonthlyThe1.Text = MonthDayNumber.First.ToString
        ElseIf monthlyThe2 = 1 Then
            cmbMonthlyThe1.Text = MonthDayNumber.Second.ToString
        ElseIf monthlyThe2 = 2 Then
            cmbMonthlyThe1.Text = MonthDayNumber.Third.ToString
        ElseIf monthlyThe2 = 3 Then
            cmbMonthlyThe1.Text = MonthDayNumber.Fourth.ToString
        ElseIf monthlyThe2 = 4 Then
            cmbMonthlyThe1.Text = MonthDayNumber.Last.ToString
        End If

        ' Same table as SaveFormToMod_Monthly, read in reverse: 1 is Friday, 2 is Saturday, and 5
        ' to 9 are Sunday to Thursday.
        If monthlyTheLast = 0 Then
            cmdMonthlyThe2.Text = MonthTheWeekOrder.Day.ToString
        ElseIf monthlyTheLast = 3 Then
            cmdMonthlyThe2.Text = MonthTheWeekOrder.Weekday.ToString
        ElseIf monthlyTheLast = 4 Then
            cmdMonthlyThe2.Text = MonthTheWeekOrder.Weekendday.ToString
        ElseIf monthlyTheLast = 5 Then
            cmdMonthlyThe2.Text = MonthTheWeekOrder.Sunday.ToString
        ElseIf monthlyTheLast = 6 Then
            cmdMonthlyThe2.Text = MonthTheWeekOrder.Monday.ToString
        ElseIf monthlyTheLast = 7 Then
            cmdMonthlyThe2.Text = MonthTheWeekOrder.Tuesday.ToString
        ElseIf monthlyTheLast = 8 Then
            cmdMonthlyThe2.Text = MonthTheWeekOrder.Wednesday.ToString
        ElseIf monthlyTheLast = 9 Then
            cmdMonthlyThe2.Text = MonthTheWeekOrder.Thursday.ToString
        ElseIf monthlyTheLast = 1 Then
            cmdMonthlyThe2.Text = MonthTheWeekOrder.Friday.ToString
        ElseIf monthlyTheLast = 2 Then
            cmdMonthlyThe2.Text = MonthTheWeekOrder.Saturday.ToString
        End If
        txtMonthlyThe.Text = CStr(recurrenceInterval)
    End Sub

#End Region

#Region "recurrence week/monthly settings"

    ''' <summary>
    ''' Updates chkboxes when date changes, only if sync type is weekly or monthly
    ''' </summary>
    Private Sub datRange_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles datRange.ValueChanged
        ' A daily schedule ignores date changes; for weekly or monthly, the picked date overwrites
        ' the day boxes and fields, replacing any earlier choices.
        If radIntervalWeekly.Checked Then
            UpdateWeekSettings()
        ElseIf radIntervalMonthly.Checked Then
            UpdateMonthSettings()
        End If
    End Sub

    ''' <summary>
    ''' Weekly - updates days of the week based on user selected date
    ''' </summary>
    Private Sub UpdateWeekSettings()
        ' Exactly one box ends up ticked, the picked date's weekday, so extra days ticked before
        ' are cleared.
        chkSunday.Checked = datRange.Value.DayOfWeek = DayOfWeek.Sunday
        chkMonday.Checked = datRange.Value.DayOfWeek = DayOfWeek.Monday
        chkTuesday.Checked = datRange.Value.DayOfWeek = DayOfWeek.Tuesday
        chkWednesday.Checked = datRange.Value.DayOfWeek = DayOfWeek.Wednesday
        chkThursday.Checked = datRange.Value.DayOfWeek = DayOfWeek.Thursday
        chkFriday.Checked = datRange.Value.DayOfWeek = DayOfWeek.Friday
        chkSaturday.Checked = datRange.Value.DayOfWeek = DayOfWeek.Saturday
    End Sub

    ''' <summary>
    ''' Monthly - updates textbox days/weekday/weekendday, and appropriate day of week based on user selected date
    ''' </summary>
    Private Sub UpdateMonthSettings()
        ' Uses the day number as text, for example "15"; this fires txtMonthlyDay1_TextChanged,
        ' which has nothing to correct for any day from 1 to 31.
        txtMonthlyDay1.Text = Format(datRange.Value.Day)
        ' The ordinal is derived from the day of the month in UpdateMonthSettings_WeekCount.
        cmbMonthlyThe1.Text = UpdateMonthSettings_WeekCount()
        cmdMonthlyThe2.Text = WeekdayName(Weekday(datRange.Value.Date, FirstDayOfWeek.System), False, FirstDayOfWeek.System) ' FirstDayOfWeek.System determines the first dayOfWeek from the machine's regional-specific settings
    End Sub
    ''' <summary>
    ''' returns the appropriate week in month based on user selected date
    ''' </summary>
    Private Function UpdateMonthSettings_WeekCount() As String
        ' Divides the day by 7 and compares with strict greater-than: day 7 gives 1.0 (first), day
        ' 14 gives 2.0 (second), day 15 gives about 2.14 (third), day 28 gives 4.0 (fourth), and
        ' days 29 to 31 give over 4 (last).
        Dim WeekStatus As Double = Convert.ToInt32(datRange.Value.Day) / 7
        ' The returned strings are all lowercase, while SaveFormToMod_Monthly compares the combo
        ' text with the enum names.
        If WeekStatus > 4 Then
            Return "last"
        ElseIf WeekStatus > 3 Then
            Return "fourth"
        ElseIf WeekStatus > 2 Then
            Return "third"
        ElseIf WeekStatus > 1 Then
            Return "second"
        Else
            Return "first"
        End If
    End Function

#End Region

#Region "grid control"

    Private Sub grdScheduleData_GridClick(ByVal sender As Object, ByVal e As EventArgs) Handles grdScheduleData.GridClick
        Dim ssSchedule As New SwitchSyncSchedule
        Dim existingSchedule As Boolean

        ' Ignores clicks with no selection or on non-data rows such as group rows.
        ' existingSchedule then stays False, and the main form is still notified with that value.
        If grdScheduleData.UltraGrid.Selected.Rows.Count > 0 AndAlso _
           grdScheduleData.UltraGrid.Selected.Rows(0).IsDataRow = True Then

            m_SyncType = CType(grdScheduleData.UltraGrid.Selected.Rows(0).Cells("SyncType").Value, Byte)
            ' ListIndex is the row's position in the bound table, so it lines up with
            ' Rows(m_ScheduleRow) in the DataSet. The Byte cast limits it to 0 to 255.
            m_ScheduleRow = CType(grdScheduleData.UltraGrid.Selected.Rows(0).ListIndex, Byte)

            ' A row with no NextDateTime counts as having no schedule: removal is disabled, and
            ' after loading, the pickers are reset to now.
            If grdScheduleData.UltraGrid.Selected.Rows(0).Cells("NextDateTime").Value Is DBNull.Value Then
                cmdRemove.Enabled = False
                existingSchedule = False
                ' Passes True so the grid keeps the row the user just clicked.
                LoadSwitchSyncInfo(True)
                ' Setting the pickers again after the load lets datRange_ValueChanged derive the
                ' weekly or monthly fields from today for the loaded interval.
                datRange.Value = Now
                datAppointment.Value = Now
            Else
                cmdRemove.Enabled = True
                existingSchedule = True
                LoadSwitchSyncInfo(True)
            End If
        End If

        ' Tells the owner form whether the clicked row has a saved schedule; this runs on every
        ' click, including ignored ones.
        m_SettingsSwitchSyncMain.EnableImportAllActions_Schedule(existingSchedule)

    End Sub

#End Region

#Region "radio buttons/textboxes"


    ''' <summary>
    ''' MouseDown runs before the radio becomes checked, so Checked = False means the user is
    ''' switching to this interval; clicking the interval that is already selected does nothing.
    ''' </summary>
    Private Sub radIntervalDaily_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles radIntervalDaily.MouseDown
        If radIntervalDaily.Checked = False Then
            grpDaily.Visible = True
            grpWeekly.Visible = False
            grpMonthly.Visible = False
        End If
    End Sub

    Private Sub radIntervalMonthly_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles radIntervalMonthly.MouseDown
        If radIntervalMonthly.Checked = False Then
            grpDaily.Visible = False
            grpWeekly.Visible = False
            grpMonthly.Visible = True
            ' Switching to monthly re-derives the monthly fields from datRange, replacing the
            ' values loaded from the row.
            UpdateMonthSettings()
        End If
    End Sub

    Private Sub radIntervalWeekly_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles radIntervalWeekly.MouseDown
        If radIntervalWeekly.Checked = False Then
            grpDaily.Visible = False
            grpWeekly.Visible = True
            grpMonthly.Visible = False
            ' Switching to weekly ticks only datRange's weekday and clears the loaded day flags.
            UpdateWeekSettings()
        End If
    End Sub


    Private Sub txtDailyEvery_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDailyEvery.TextChanged
        ' In Visual Basic, comparing a String with Nothing is also true for "", so an empty box
        ' and "0" are both replaced with "1".
        If txtDailyEvery.Text = Nothing Or txtDailyEvery.Text = "0" Then
            DisplayMessage.ShowMessage("Value cannot be empty.", MsgBoxStyle.Information, Nothing)
            txtDailyEvery.Text = "1"
        End If
        ' Copies the value into the other three count boxes, whose own TextChanged handlers copy
        ' it back; all four stay equal, so any one of them gives the saved count.
        txtWeeklyRecur.Text = txtDailyEvery.Text
        txtMonthlyThe.Text = txtDailyEvery.Text
        txtMonthlyDay2.Text = txtDailyEvery.Text
    End Sub


    Private Sub txtMonthlyDay1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMonthlyDay1.TextChanged
        ' This box holds the day of the month and is not linked to the count boxes; empty or "0"
        ' becomes "1", and values above 31 are caught only in SaveSchedule.
        If txtMonthlyDay1.Text = Nothing Or txtMonthlyDay1.Text = "0" Then
            DisplayMessage.ShowMessage("Value cannot be empty.", MsgBoxStyle.Information, Nothing)
            txtMonthlyDay1.Text = "1"
        End If
    End Sub

    Private Sub txtMonthlyDay2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMonthlyDay2.TextChanged
        If txtMonthlyDay2.Text = Nothing Or txtMonthlyDay2.Text = "0" Then
            DisplayMessage.ShowMessage("Value cannot be empty.", MsgBoxStyle.Information, Nothing)
            txtMonthlyDay2.Text = "1"
        End If
        ' The monthly count box feeds the shared count, which SaveFormToMod_Monthly reads from
        ' this box.
        txtDailyEvery.Text = txtMonthlyDay2.Text
        txtWeeklyRecur.Text = txtMonthlyDay2.Text
        txtMonthlyThe.Text = txtMonthlyDay2.Text
    End Sub

    Private Sub txtMonthlyThe_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMonthlyThe.TextChanged
        ' Same empty/"0" to "1" rule as the other count boxes, with the value copied to the three
        ' others.
        If txtMonthlyThe.Text = Nothing Or txtMonthlyThe.Text = "0" Then
            DisplayMessage.ShowMessage("Value cannot be empty.", MsgBoxStyle.Information, Nothing)
            txtMonthlyThe.Text = "1"
        End If
        txtDailyEvery.Text = txtMonthlyThe.Text
        txtWeeklyRecur.Text = txtMonthlyThe.Text
        txtMonthlyDay2.Text = txtMonthlyThe.Text
    End Sub


    Private Sub txtWeeklyRecur_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWeeklyRecur.TextChanged
        ' The weekly count follows the same rule and sync; SaveFormToMod_Weekly reads this box.
        If txtWeeklyRecur.Text = Nothing Or txtWeeklyRecur.Text = "0" Then
            DisplayMessage.ShowMessage("Value cannot be empty.", MsgBoxStyle.Information, Nothing)
            txtWeeklyRecur.Text = "1"
        End If
        txtDailyEvery.Text = txtWeeklyRecur.Text
        txtMonthlyThe.Text = txtWeeklyRecur.Text
        txtMonthlyDay2.Text = txtWeeklyRecur.Text
    End Sub


#End Region


End Class
