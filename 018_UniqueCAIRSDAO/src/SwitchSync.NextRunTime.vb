' Builds SQL commands for switch sync data and works out when a sync schedule should next run.
' Three private functions assemble DELETE and UPDATE statements through
' DAOHelper.DAOCommandBuilder and return the DbCommand for the caller to execute. One shared
' routine builds and executes its own update immediately. CalculateNextRunTime reads a schedule
' DataRow, picks a base date and hands it to a daily, weekly or monthly rule; the rules read their
' own settings from the same row and roll the date forward while it lies in the past. The monthly
' ordinal-day rule calls a helper per day type that finds the wanted day inside the month of the
' date it receives, and the caller adds months until that day has not passed.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Context

Partial Public Class SwitchSync
    Implements IDAOHandler

#Region " Fields "

    ''' <summary>
    ''' Builds a DELETE without running it. The statement removes every SwitchHuntGroupMember row
    ''' whose DirectoryLineGUID equals the given GUID. The value is passed to AddSQLExpression with
    ''' DbType.Guid and is not concatenated into the SQL text here. The caller supplies doHelper and
    ''' executes the returned command.
    ''' </summary>
    Private Function DeleteSwitchHuntGroupMembers_DirectoryLineGUIDCommand(ByVal doHelper As DAOHelper, ByVal directoryLineGUID As System.Guid) As System.Data.Common.DbCommand

        Dim dao As New DAOHelper.DAOCommandBuilder(doHelper)
        Dim t As New Common.Schema.SwitchHuntGroupMember

        dao.AddRawSQLText("DELETE FROM " & t.TableName)
        dao.AddRawSQLText(" WHERE ")
        dao.AddSQLExpression(t.Fn(Common.Schema.SwitchHuntGroupMember.Fields.DirectoryLineGUID), "=", directoryLineGUID, DbType.Guid)

        Return dao.BuildDbCommand


    End Function

    ''' <summary>
    ''' Builds an UPDATE on SwitchSyncLog_EWSD that writes SyncDetails and SyncStatus on every row
    ''' whose RequestID matches requestGUID. syncStatus defaults to FinishedSuccessful, so callers
    ''' that omit it record success. The enum is converted with CInt and sent as an Int32 value.
    ''' </summary>
    Private Function UpdateSyncDetails_SyncStatus_SwitchSyncLogCommand(ByVal doHelper As DAOHelper, ByVal requestGUID As System.Guid, ByVal syncDetails As String, Optional ByVal syncStatus As Global.Unique.DTO.Table.SwitchRequest.ProcessStatus = Global.Unique.DTO.Table.SwitchRequest.ProcessStatus.FinishedSuccessful) As System.Data.Common.DbCommand
        Dim dao As New DAOHelper.DAOCommandBuilder(doHelper)

        Dim t As New Common.Schema.SwitchSyncLog_EWSD

        dao.AddRawSQLText("UPDATE ")
        dao.AddRawSQLText(t.TableName)
        dao.AddRawSQLText(" SET ")
        dao.AddSQLExpression(t.Fn(Common.Schema.SwitchSyncLog_EWSD.Fields.SyncDetails), "=", syncDetails, DbType.String)
        dao.AddRawSQLText(" , ")
        dao.AddSQLExpression(t.Fn(Common.Schema.SwitchSyncLog_EWSD.Fields.SyncStatus), "=", CInt(syncStatus), DbType.Int32)
        dao.AddRawSQLText(" WHERE ")
        dao.AddSQLExpression(t.Fn(Common.Schema.SwitchSyncLog_EWSD.Fields.RequestID), "=", requestGUID, DbType.Guid)

        Return dao.BuildDbCommand

    End Function

    ''' <summary>
    ''' Builds an UPDATE on the SwitchSync_EWSD_SetDevice row picked by its GUID. It sets DataSame
    ''' to True and replaces Error_Desc_ with an empty string, so a row marked as matching carries
    ''' no earlier error text.
    ''' </summary>
    Private Function UpdateSwitchSync_EWSD_SetDevice_GUID_DataSameCommand(ByVal doHelper As DAOHelper, ByVal rowGUID As Guid) As System.Data.Common.DbCommand

        Dim dao As New DAOHelper.DAOCommandBuilder(doHelper)
        Dim t As New SwitchSync_EWSD_SetDevice

        dao.AddRawSQLText("UPDATE ")
        dao.AddRawSQLText(t.TableName)
        dao.AddRawSQLText(" SET ")
        dao.AddSQLExpression(t.Fn(SwitchSync_EWSD_SetDevice.Fields.DataSame), "=", True, DbType.Boolean)
        dao.AddRawSQLText(", ")
        dao.AddSQLExpression(t.Fn(SwitchSync_EWSD_SetDevice.Fields.Error_Desc_), "=", "", DbType.String)
        dao.AddRawSQLText(" WHERE ")
        dao.AddSQLExpression(t.Fn(SwitchSync_EWSD_SetDevice.Fields.GUID), "=", rowGUID, DbType.Guid)

        Return dao.BuildDbCommand


    End Function

    ''' <summary>
    ''' Unlike the builders above, this method is Shared and creates its own DAOHelper from three
    ''' Nothing arguments. It executes the statement at once through DB.ExecuteNonQuery instead of
    ''' returning a command. Only SetMain rows of the given switch whose SetTypeGUID is still NULL
    ''' are filled in. Rows that already have a set type keep it, so a second call with another GUID
    ''' changes nothing on them.
    ''' </summary>
    Friend Shared Sub UpdateSetMain_Switchguid_SetTypeGUID(ByVal switchGUID As Guid, ByVal setTypeGUID As Guid)
        Dim daoHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim dao As New DAOHelper.DAOCommandBuilder(daoHelper)

        ' Table and column names here are literal text and enum member names turned into strings
        ' with ToString, not the schema Fn helper used elsewhere. The enum member names must
        ' therefore match the SetMain column names.
        dao.AddRawSQLText("UPDATE SetMain SET ")
        dao.AddRawSQLText("" & Common.Schema.SetMain.Fields.SetTypeGUID.ToString & "=")
        ' The SET value is added as a named parameter directly after the "column=" text from the
        ' previous line, which is why that line ends with "=".
        dao.AddSQLParameter(Common.Schema.SetMain.Fields.SetTypeGUID.ToString, setTypeGUID, DbType.Guid)
        dao.AddRawSQLText(" WHERE " & Common.Schema.SetMain.Fields.SetTypeGUID.ToString & " IS NULL AND ")
        dao.AddSQLExpression(Common.Schema.SetMain.Fields.SwitchGUID.ToString, "=", switchGUID, DbType.Guid)

        Dim dbcmd As System.Data.Common.DbCommand = dao.BuildDbCommand
        daoHelper.DB.ExecuteNonQuery(dbcmd)
    End Sub


    ''' <summary>
    ''' Returns the next moment a schedule row should fire. RecurrenceInterval selects the rule: 0
    ''' daily, 1 weekly, 2 monthly. Any other value reaches End Function without a Return, and the
    ''' result is then the default DateTime value. The chosen helper gets only the base date and
    ''' reads its own settings from the same row.
    ''' </summary>
    Private Function CalculateNextRunTime(ByVal dr As DataRow, ByVal SaveButtonSelected As Boolean) As DateTime

        Dim switchSyncSchedule As New SwitchSyncSchedule
        Dim intervalType As Byte = dr(switchSyncSchedule.Fn(SwitchSyncSchedule.Fields.RecurrenceInterval))
        Dim scheduleStartDate As DateTime = dr(switchSyncSchedule.Fn(SwitchSyncSchedule.Fields.StartDateTime))
        Dim lastRunDate As DateTime
        ' The last run is the next run time that came due; a schedule without one (never set or removed) counts from ScheduleStartDate.
        If dr(switchSyncSchedule.Fn(SwitchSyncSchedule.Fields.NextDateTime)) Is DBNull.Value Then
            lastRunDate = scheduleStartDate
        Else
            lastRunDate = dr(switchSyncSchedule.Fn(SwitchSyncSchedule.Fields.NextDateTime))
        End If

        Dim useThisDate As DateTime
        ' When SaveButtonSelected is True, the base is StartDateTime even if NextDateTime holds a
        ' value. Otherwise the base is the last due time worked out above.
        If SaveButtonSelected Then
            useThisDate = scheduleStartDate
        Else
            useThisDate = lastRunDate
        End If

        If intervalType = 0 Then ' Daily
            Return CalculateNextRunTime_Daily(dr, useThisDate)
        ElseIf intervalType = 1 Then ' Weekly
            Return CalculateNextRunTime_Weekly(dr, useThisDate)
        ElseIf intervalType = 2 Then 'Monthly
            Return CalculateNextRunTime_Monthly(dr, useThisDate)
        End If

    End Function

    ''' <summary>
    ''' DailyWeeklyMonthlyCount gives the day step, and DailyInterval gives the mode: 0 for every N
    ''' days, 1 for every weekday. Any other mode returns useThisDate unchanged, even when it lies
    ''' in the past. Both modes keep the time of day of useThisDate.
    ''' </summary>
    Private Function CalculateNextRunTime_Daily(ByVal dr As DataRow, ByVal useThisDate As DateTime) As DateTime

        Dim switchSyncSchedule As New SwitchSyncSchedule
        Dim interval As Byte = dr(switchSyncSchedule.Fn(SwitchSyncSchedule.Fields.DailyWeeklyMonthlyCount))
        Dim intervalDatePart As Byte = dr(switchSyncSchedule.Fn(SwitchSyncSchedule.Fields.DailyInterval))

        If intervalDatePart = 0 Then 'Every X day(s)
            ' Adds whole intervals until the result is strictly after Now, so the phase of the
            ' base date is kept. Example: base the 1st at 09:00, interval 2, Now the 4th at 10:00.
            ' The 3rd at 09:00 is still not after Now, so the 5th at 09:00 is returned. The loop
            ' needs an interval of at least 1 to advance.
            Do While useThisDate <= Now
                useThisDate = DateAdd(DateInterval.Day, interval, useThisDate)
            Loop
        ElseIf intervalDatePart = 1 Then ' Every weekday
            ' A past base is first moved to today at its own time of day. If that time has already
            ' gone by today, the next step moves it to tomorrow. A base already in the future
            ' keeps its date.
            If useThisDate < Now Then
                useThisDate = Now.Date + useThisDate.TimeOfDay
            End If
            If useThisDate < Now Then
                useThisDate = DateAdd(DateInterval.Day, 1, useThisDate)
            End If
            ' With FirstDayOfWeek.Sunday the numbering runs from 1 for Sunday to 7 for Saturday.
            ' Only those two values need shifting, and both land on the following Monday.
            Dim weekdayNumber As Integer = DatePart(DateInterval.Weekday, useThisDate, FirstDayOfWeek.Sunday)

            If weekdayNumber = 1 Then 'if sunday add 1 day
                useThisDate = DateAdd(DateInterval.Day, 1, useThisDate)
            ElseIf weekdayNumber = 7 Then 'if saturday add 2 day
                useThisDate = DateAdd(DateInterval.Day, 2, useThisDate)
            End If
        End If

        Return useThisDate

    End Function

    ''' <summary>
    ''' Walks forward one day at a time from useThisDate. It stops on the first day whose weekday
    ''' flag is set and which is strictly after Now. The time of day is carried through. The loop
    ''' can only end if at least one weekday flag is True. DailyWeeklyMonthlyCount here is the
    ''' number of weeks from one active week to the next.
    ''' </summary>
    Private Function CalculateNextRunTime_Weekly(ByVal dr As DataRow, ByVal useThisDate As DateTime) As DateTime

        Dim switchSyncSchedule As New SwitchSyncSchedule
        Dim weekInterval As Integer = dr(switchSyncSchedule.Fn(SwitchSyncSchedule.Fields.DailyWeeklyMonthlyCount))

        Dim onSunday As Boolean = dr(switchSyncSchedule.Fn(SwitchSyncSchedule.Fields.Sunday))
        Dim onMonday As Boolean = dr(switchSyncSchedule.Fn(SwitchSyncSchedule.Fields.Monday))
        Dim onTuesday As Boolean = dr(switchSyncSchedule.Fn(SwitchSyncSchedule.Fields.Tuesday))
        Dim onWednesday As Boolean = dr(switchSyncSchedule.Fn(SwitchSyncSchedule.Fields.Wednesday))
        Dim onThursday As Boolean = dr(switchSyncSchedule.Fn(SwitchSyncSchedule.Fields.Thursday))
        Dim onFriday As Boolean = dr(switchSyncSchedule.Fn(SwitchSyncSchedule.Fields.Friday))
        Dim onSaturday As Boolean = dr(switchSyncSchedule.Fn(SwitchSyncSchedule.Fields.Saturday))


        Do
            ' weekdayNumber is read once per pass. After one block advances the date, the later
            ' blocks in the same pass no longer match. Each pass therefore runs exactly one
            ' weekday block and moves the date by at least one day.
            Dim weekdayNumber As Integer = DatePart(DateInterval.Weekday, useThisDate, FirstDayOfWeek.Sunday)
            If weekdayNumber = 1 Then
                If onSunday Then
                    If useThisDate > Now Then Exit Do
                    useThisDate = DateAdd(DateInterval.Day, 1, useThisDate)
                Else
                    useThisDate = DateAdd(DateInterval.Day, 1, useThisDate)
                End If
            End If

            If weekdayNumber = 2 Then
                If onMonday Then
                    If useThisDate > Now Then Exit Do
                    useThisDate = DateAdd(DateInterval.Day, 1, useThisDate)
                Else
                    useThisDate = DateAdd(DateInterval.Day, 1, useThisDate)
                End If
            End If

            If weekdayNumber = 3 Then
                If onTuesday Then
                    If useThisDate > Now Then Exit Do
                    useThisDate = DateAdd(DateInterval.Day, 1, useThisDate)
                Else
                    useThisDate = DateAdd(DateInterval.Day, 1, useThisDate)
                End If
            End If

            If weekdayNumber = 4 Then
                If onWednesday Then
                    If useThisDate > Now Then Exit Do
                    useThisDate = DateAdd(DateInterval.Day, 1, useThisDate)
                Else
                    useThisDate = DateAdd(DateInterval.Day, 1, useThisDate)
                End If
            End If

            If weekdayNumber = 5 Then
                If onThursday Then
                    If useThisDate > Now Then Exit Do
                    useThisDate = DateAdd(DateInterval.Day, 1, useThisDate)
                Else
                    useThisDate = DateAdd(DateInterval.Day, 1, useThisDate)
                End If
            End If

            If weekdayNumber = 6 Then
                If onFriday Then
                    If useThisDate > Now Then Exit Do
                    useThisDate = DateAdd(DateInterval.Day, 1, useThisDate)
                Else
                    useThisDate = DateAdd(DateInterval.Day, 1, useThisDate)
                End If
            End If

            If weekdayNumber = 7 Then
                If onSaturday Then
                    If useThisDate > Now Then Exit Do
                    ' Saturday closes a week, so the jump skips the idle weeks and lands on the
                    ' Sunday that starts the next active week. Example: weekInterval 2 gives
                    ' (2-1)*7+1 = 8 days, from a Saturday to the Sunday eight days later.
                    ' weekInterval 1 gives 1 day, the next Sunday.
                    Dim jumpDays As Integer = (weekInterval - 1) * 7 + 1
                    useThisDate = DateAdd(DateInterval.Day, jumpDays, useThisDate)
                Else
                    Dim jumpDays As Integer = (weekInterval - 1) * 7 + 1
                    useThisDate = DateAdd(DateInterval.Day, jumpDays, useThisDate)
                End If
            End If

        Loop

        Return useThisDate

    End Function

    ''' <summary>
    ''' DailyWeeklyMonthlyCount is the month step. The MonthInterval field picks the mode: 0 for a
    ''' fixed day number, 1 for an ordinal day such as the second Tuesday. Any other mode returns
    ''' useThisDate unchanged.
    ''' </summary>
    Private Function CalculateNextRunTime_Monthly(ByVal dr As DataRow, ByVal useThisDate As DateTime) As DateTime

        Dim switchSyncSchedule As New SwitchSyncSchedule
        Dim monthInterval As Byte = dr(switchSyncSchedule.Fn(SwitchSyncSchedule.Fields.DailyWeeklyMonthlyCount))
        Dim monthlyPartType As Byte = dr(switchSyncSchedule.Fn(SwitchSyncSchedule.Fields.MonthInterval))

        If monthlyPartType = 0 Then 'Day of every X month(s)
            Dim dayNumber As Byte = dr(switchSyncSchedule.Fn(SwitchSyncSchedule.Fields.MonthDayNumber))

            ' Runs only while the date is in the past, so a future base is returned as is, even if
            ' its day differs from MonthDayNumber. Each pass first pulls the day back to dayNumber
            ' if it is later than it, then adds the month step. A base day earlier than dayNumber
            ' is not raised within its own month; it is raised only after the month step.
            Do While useThisDate < Now
                Dim onDayNumber As Integer = DatePart(DateInterval.Day, useThisDate)

                If onDayNumber > dayNumber Then
                    onDayNumber = onDayNumber - dayNumber
                    useThisDate = DateAdd(DateInterval.Day, -(onDayNumber), useThisDate)
                End If

                ' Adding months with DateAdd clamps to the last day of a shorter month, so the day
                ' can now be lower than dayNumber. The block below pushes it back up.
                useThisDate = DateAdd(DateInterval.Month, monthInterval, useThisDate)
                onDayNumber = DatePart(DateInterval.Day, useThisDate)

                ' Moves the day forward to dayNumber. If that spills into the next month, the date
                ' is pulled back to the last day of the intended month. Example: dayNumber 31,
                ' base 31 January, step 1. Adding a month gives 28 February in a non-leap year,
                ' adding 3 days gives 3 March, and removing those 3 days gives 28 February. A
                ' spill out of December cannot occur, since December has 31 days.
                If onDayNumber < dayNumber Then
                    onDayNumber = dayNumber - onDayNumber

                    Dim previousMonthNumber As Integer = DatePart(DateInterval.Month, useThisDate)
                    useThisDate = DateAdd(DateInterval.Day, onDayNumber, useThisDate)

                    Dim currentMonthNumber As Integer = DatePart(DateInterval.Month, useThisDate)
                    If currentMonthNumber > previousMonthNumber Then
                        onDayNumber = DatePart(DateInterval.Day, useThisDate)
                        useThisDate = DateAdd(DateInterval.Day, -(onDayNumber), useThisDate)
                    End If
                End If
            Loop
        ElseIf monthlyPartType = 1 Then 'Day interval
            Dim weekOfMonth As Byte = dr(switchSyncSchedule.Fn(SwitchSyncSchedule.Fields.MonthTheWeekOrder))
            Dim monthlyPartTypeDayIntervals As Byte = dr(switchSyncSchedule.Fn(SwitchSyncSchedule.Fields.MonthTheWeekDayType))
            ' Each pass asks a helper for the chosen ordinal day inside the month of useThisDate.
            ' MonthTheWeekDayType routes 0 to plain days, 1 to weekdays, 2 to weekend days, and 3
            ' to 9 to the helpers named Sunday to Saturday. The helpers in this file recompute
            ' from the month's 1st, so any day drift caused by adding months has no effect.
            Do
                If monthlyPartTypeDayIntervals = 0 Then
                    useThisDate = CalculateNextRunTime_Monthly_Day(weekOfMonth, useThisDate)

                ElseIf monthlyPartTypeDayIntervals = 1 Then
                    useThisDate = CalculateNextRunTime_Monthly_Weekday(weekOfMonth, useThisDate)

                ElseIf monthlyPartTypeDayIntervals = 2 Then
                    useThisDate = CalculateNextRunTime_Monthly_Weekendday(weekOfMonth, useThisDate)

                ElseIf monthlyPartTypeDayIntervals = 3 Then
                    useThisDate = CalculateNextRunTime_Monthly_Sunday(weekOfMonth, useThisDate)

                ElseIf monthlyPartTypeDayIntervals = 4 Then
                    useThisDate = CalculateNextRunTime_Monthly_Monday(weekOfMonth, useThisDate)

                ElseIf monthlyPartTypeDayIntervals = 5 Then
                    useThisDate = CalculateNextRunTime_Monthly_Tuesday(weekOfMonth, useThisDate)

                ElseIf monthlyPartTypeDayIntervals = 6 Then
                    useThisDate = CalculateNextRunTime_Monthly_Wednesday(weekOfMonth, useThisDate)

                ElseIf monthlyPartTypeDayIntervals = 7 Then
                    useThisDate = CalculateNextRunTime_Monthly_Thursday(weekOfMonth, useThisDate)

                ElseIf monthlyPartTypeDayIntervals = 8 Then
                    useThisDate = CalculateNextRunTime_Monthly_Friday(weekOfMonth, useThisDate)

                ElseIf monthlyPartTypeDayIntervals = 9 Then
                    useThisDate = CalculateNextRunTime_Monthly_Saturday(weekOfMonth, useThisDate)
                End If


                ' A result equal to Now is accepted here, whereas the daily every-N-days rule
                ' requires a result strictly later than Now. Otherwise the month step is added and
                ' the next pass recomputes the ordinal day in the new month.
                If useThisDate < Now Then
                    useThisDate = DateAdd(DateInterval.Month, monthInterval, useThisDate)
                Else
                    Exit Do
                End If

            Loop
        End If

        Return useThisDate

    End Function

    ''' <summary>
    ''' Returns day weekOfMonth+1 of useThisDate's month for values 0 to 3, or the month's last day
    ''' for 4, keeping the time of day. Each case subtracts the current day number to reach the 1st,
    ''' then adds the offset. A weekOfMonth above 4 leaves the Select without a Return and yields
    ''' the default DateTime.
    ''' </summary>
    Private Function CalculateNextRunTime_Monthly_Day(ByVal weekOfMonth As Byte, ByVal useThisDate As DateTime) As DateTime

        Dim dateNumber As Integer = DatePart(DateInterval.Day, useThisDate)
        Dim resultDate As DateTime

        Select Case weekOfMonth
            Case 0 '1st day
                resultDate = DateAdd(DateInterval.Day, -(dateNumber) + 1, useThisDate)
                Return resultDate

            Case 1 '2nd day
                resultDate = DateAdd(DateInterval.Day, -(dateNumber) + 2, useThisDate)
                Return resultDate

            Case 2 '3rd day
                resultDate = DateAdd(DateInterval.Day, -(dateNumber) + 3, useThisDate)
                Return resultDate

            Case 3 '4th day
                resultDate = DateAdd(DateInterval.Day, -(dateNumber) + 4, useThisDate)
                Return resultDate

            Case 4 'last date of the month
                ' From the 1st, one month on minus one day lands on the last day of the
                ' original month. Example: 15 Apr becomes 1 Apr, then 1 May, and minus 1 is 30 Apr.
                resultDate = DateAdd(DateInterval.Month, 1, DateAdd(DateInterval.Day, -(dateNumber) + 1, useThisDate))
                resultDate = DateAdd(DateInterval.Day, -1, resultDate)
                Return resultDate

        End Select

    End Function

    ''' <summary>
    ''' Finds the first to fourth, or the last, Monday-to-Friday day of useThisDate's month.
    ''' resultDate starts on the 1st, and weekdayNumber is that day's weekday, from 1 for Sunday to
    ''' 7 for Saturday. Each branch adds a fixed offset chosen from that weekday.
    ''' </summary>
    Private Function CalculateNextRunTime_Monthly_Weekday(ByVal weekOfMonth As Byte, ByVal useThisDate As DateTime) As DateTime

        Dim dateNumber As Integer = DatePart(DateInterval.Day, useThisDate)
        Dim resultDate As DateTime = DateAdd(DateInterval.Day, -(dateNumber) + 1, useThisDate)
        Dim weekdayNumber As Integer = Weekday(resultDate, FirstDayOfWeek.Sunday)

        If weekOfMonth = 0 Then '1st weekday
            ' if sunday add 1 day
            If weekdayNumber = 1 Then
                resultDate = DateAdd(DateInterval.Day, 1, resultDate)
            ElseIf weekdayNumber = 7 Then
                resultDate = DateAdd(DateInterval.Day, 2, resultDate)
            End If

            Return resultDate


        ElseIf weekOfMonth = 1 Then '2nd weekday
            ' A Sunday 1st gives Monday 2nd, then Tuesday 3rd, so +2. A Friday 1st is followed by
            ' Monday 4th, and a Saturday 1st by Monday 3rd then Tuesday 4th, so both are +3. A 1st
            ' from Monday to Thursday takes the next day.
            If weekdayNumber = 1 Then
                resultDate = DateAdd(DateInterval.Day, 2, resultDate)
            ElseIf weekdayNumber = 6 Or weekdayNumber = 7 Then
                resultDate = DateAdd(DateInterval.Day, 3, resultDate)
            Else
                resultDate = DateAdd(DateInterval.Day, 1, resultDate)
            End If

            Return resultDate

        ElseIf weekOfMonth = 2 Then '3rd weekday
            ' A Sunday 1st reaches Wednesday the 4th (+3). A 1st from Monday to Wednesday stays
            ' inside the week (+2). A Thursday, Friday or Saturday 1st crosses one weekend, and
            ' all three land on the 5th (+4). Example: Thursday 1st, Friday 2nd, Monday 5th.
            If weekdayNumber = 1 Then
                resultDate = DateAdd(DateInterval.Day, 3, resultDate)
            ElseIf weekdayNumber = 2 Or weekdayNumber = 3 Or weekdayNumber = 4 Then
                resultDate = DateAdd(DateInterval.Day, 2, resultDate)
            Else
                resultDate = DateAdd(DateInterval.Day, 4, resultDate)
            End If

            Return resultDate


        ElseIf weekOfMonth = 3 Then '4th weekday
            ' A Sunday 1st gives Thursday 5th (+4). A Monday or Tuesday 1st stays in the week
            ' (+3). A 1st from Wednesday to Saturday crosses a weekend, and all land on the 6th
            ' (+5). Example: Wednesday 1st, Thursday, Friday, Monday 6th.
            If weekdayNumber = 1 Then
                resultDate = DateAdd(DateInterval.Day, 4, resultDate)
            ElseIf weekdayNumber = 2 Or weekdayNumber = 3 Then
                resultDate = DateAdd(DateInterval.Day, 3, resultDate)
            Else
                resultDate = DateAdd(DateInterval.Day, 5, resultDate)
            End If

            Return resultDate


        ElseIf weekOfMonth = 4 Then 'last weekday

            Dim previousMonthNumber As Integer = DatePart(DateInterval.Month, useThisDate)
            ' From the 1st, one month on and one day back is the month's last day. A Sunday last
            ' day steps back two days and a Saturday one day, both to the Friday before.
            resultDate = DateAdd(DateInterval.Month, 1, resultDate)
            resultDate = DateAdd(DateInterval.Day, -1, resultDate)
            weekdayNumber = Weekday(resultDate, FirstDayOfWeek.Sunday)

            If weekdayNumber = 1 Then
                resultDate = DateAdd(DateInterval.Day, -2, resultDate)
            ElseIf weekdayNumber = 7 Then
                resultDate = DateAdd(DateInterval.Day, -1, resultDate)
            End If

            Return resultDate

        End If

    End Function

    ''' <summary>
    ''' Finds the first to fourth, or the last, Saturday or Sunday of useThisDate's month. The
    ''' weekday of the 1st (1 Sunday, 7 Saturday) selects the offset.
    ''' </summary>
    Private Function CalculateNextRunTime_Monthly_Weekendday(ByVal weekOfMonth As Byte, ByVal useThisDate As DateTime) As DateTime

        Dim dateNumber As Integer = DatePart(DateInterval.Day, useThisDate)
        Dim resultDate As DateTime = DateAdd(DateInterval.Day, -(dateNumber) + 1, useThisDate)
        Dim weekdayNumber As Integer = Weekday(resultDate, FirstDayOfWeek.Sunday)

        If weekOfMonth = 0 Then '1st weekendday
            ' If the 1st is a weekday, 7 minus its number reaches the Saturday. Example: a
            ' Wednesday (4) 1st gives +3, Saturday the 4th.
            If weekdayNumber <> 1 And weekdayNumber <> 7 Then
                resultDate = DateAdd(DateInterval.Day, 7 - weekdayNumber, resultDate)
            End If

            Return resultDate


        ElseIf weekOfMonth = 1 Then '2nd weekendday
            ' A Sunday 1st is followed by Saturday 7th, and a Monday 1st by Saturday 6th and
            ' Sunday 7th; both give +6. A Saturday 1st pairs with Sunday 2nd (+1). For a 1st from
            ' Tuesday to Friday, 8 minus the weekday reaches the Sunday after the first Saturday.
            ' Example: Tuesday (3) gives +5, Sunday the 6th.
            If weekdayNumber = 1 Or weekdayNumber = 2 Then
                resultDate = DateAdd(DateInterval.Day, 6, resultDate)
            ElseIf weekdayNumber = 7 Then
                resultDate = DateAdd(DateInterval.Day, 1, resultDate)
            Else
                resultDate = DateAdd(DateInterval.Day, 8 - weekdayNumber, resultDate)
            End If

            Return resultDate

        ElseIf weekOfMonth = 2 Then '3rd weekendday
            ' A Saturday or Sunday 1st is already the first weekend day, and seven days later is
            ' the third. Otherwise, 14 minus the weekday reaches the second Saturday. Example:
            ' Monday (2) gives +12, Saturday 13th, after Saturday 6th and Sunday 7th.
            If weekdayNumber = 1 Or weekdayNumber = 7 Then
                resultDate = DateAdd(DateInterval.Day, 7, resultDate)
            Else
                resultDate = DateAdd(DateInterval.Day, 14 - weekdayNumber, resultDate)
            End If

            Return resultDate


        ElseIf weekOfMonth = 3 Then '4th weekendday
            ' A Sunday 1st gives Saturday 14th (+13), and a Saturday 1st gives Sunday 9th (+8).
            ' Otherwise, 15 minus the weekday reaches the second Sunday. Example: Monday (2) gives
            ' +13, Sunday the 14th.
            If weekdayNumber = 1 Then
                resultDate = DateAdd(DateInterval.Day, 13, resultDate)
            ElseIf weekdayNumber = 7 Then
                resultDate = DateAdd(DateInterval.Day, 8, resultDate)
            Else
                resultDate = DateAdd(DateInterval.Day, 15 - weekdayNumber, resultDate)
            End If

            Return resultDate


        ElseIf weekOfMonth = 4 Then 'last weekendday
            resultDate = DateAdd(DateInterval.Month, 1, resultDate)
            resultDate = DateAdd(DateInterval.Day, -1, resultDate)
            weekdayNumber = Weekday(resultDate, FirstDayOfWeek.Sunday)

            ' On a weekday last day, subtracting weekdayNumber-1 goes back to that week's Sunday,
            ' which is later than the Saturday before it. Example: a Wednesday (4) 31st steps back
            ' 3 days to Sunday the 28th.
            If weekdayNumber <> 1 And weekdayNumber <> 7 Then
                resultDate = DateAdd(DateInterval.Day, -(weekdayNumber) + 1, resultDate)
            End If

            Return resultDate

        End If

    End Function

    ''' <summary>
    ''' Finds the first to fourth, or the last, Sunday of useThisDate's month. From the 1st, 8 minus
    ''' its weekday reaches the first Sunday, and each later ordinal adds another 7. The offsets
    ''' therefore run 8, 15, 22 and 29 minus weekdayNumber, or 0, 7, 14 and 21 when the 1st is a
    ''' Sunday. Example: a Wednesday (4) 1st gives Sundays on the 5th, 12th, 19th and 26th.
    ''' </summary>
    Private Function CalculateNextRunTime_Monthly_Sunday(ByVal weekOfMonth As Byte, ByVal useThisDate As DateTime) As DateTime

        Dim dateNumber As Integer = DatePart(DateInterval.Day, useThisDate)
        Dim resultDate As DateTime = DateAdd(DateInterval.Day, -(dateNumber) + 1, useThisDate)
        Dim weekdayNumber As Integer = Weekday(resultDate, FirstDayOfWeek.Sunday)

        If weekOfMonth = 0 Then '1st Sunday
            If weekdayNumber <> 1 Then
                resultDate = DateAdd(DateInterval.Day, 8 - weekdayNumber, resultDate)
            End If

            Return resultDate


        ElseIf weekOfMonth = 1 Then '2nd Sunday
            If weekdayNumber = 1 Then
                resultDate = DateAdd(DateInterval.Day, 7, resultDate)
            Else
                resultDate = DateAdd(DateInterval.Day, 15 - weekdayNumber, resultDate)
            End If

            Return resultDate

        ElseIf weekOfMonth = 2 Then '3rd Sunday
            If weekdayNumber = 1 Then
                resultDate = DateAdd(DateInterval.Day, 14, resultDate)
            Else
                resultDate = DateAdd(DateInterval.Day, 22 - weekdayNumber, resultDate)
            End If

            Return resultDate


        ElseIf weekOfMonth = 3 Then '4th Sunday
            If weekdayNumber = 1 Then
                resultDate = DateAdd(DateInterval.Day, 21, resultDate)
            Else
                resultDate = DateAdd(DateInterval.Day, 29 - weekdayNumber, resultDate)
            End If

            Return resultDate


        ElseIf weekOfMonth = 4 Then 'last Sunday
            ' The last day is found as in the other helpers, then moved back weekdayNumber-1 days
            ' to its own week's Sunday. A last day that is already a Sunday is kept.
            resultDate = DateAdd(DateInterval.Month, 1, resultDate)
            resultDate = DateAdd(DateInterval.Day, -1, resultDate)
            weekdayNumber = Weekday(resultDate, FirstDayOfWeek.Sunday)

            If weekdayNumber <> 1 Then
                resultDate = DateAdd(DateInterval.Day, -(weekdayNumber) + 1, resultDate)
            End If

            Return resultDate

        End If


    End Function

#End Region

End Class
