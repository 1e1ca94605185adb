' Finds the first to fourth, or the last, occurrence of a weekday within a date's month, runs a
' switch sync from an already loaded report, and converts dialled numbers between two prefix forms
' using a switch's number plan. Each weekday helper moves back to the first of the month and adds
' an offset that depends on which weekday that first day falls on. The sync always runs in the
' same order: mark the log Processing, parse the report, compare the data, then mark it Completed.
' The log's completion date and the performance details are written whether the sync succeeds or
' fails. Number conversion loads the plan rows once and rewrites the model state's DumpRange in
' place, converting each half separately when the value is two numbers joined by "&&".
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.[Structure]
Imports Unique.CAIRS.Common.Schema.[View]
Imports Unique.CAIRS.Core.DTO
Imports Unique.DTO
Imports Unique.Utilities
Imports System.Text.RegularExpressions
Imports Unique.CAIRS.Common.Helpers.DAOCore.Log

Partial Public Class SwitchSync
    Implements IDAOHandler

#Region "Private Variables"
#End Region

#Region "Monthly Next Run Time"

    ''' <summary>
    ''' weekOfMonth 0 to 3 gives the first to fourth Monday of useThisDate's month, and 4 gives the
    ''' last Monday. Any other value leaves nextRunDate at the default Date. The time of day in
    ''' useThisDate is carried through, and the result can be earlier than useThisDate because the
    ''' two dates are never compared.
    ''' </summary>
    Private Function CalculateNextRunTime_Monthly_Monday(ByVal weekOfMonth As Byte, ByVal useThisDate As Date) As Date
        Dim nextRunDate As Date
        Dim dayOfMonth As Integer = Day(useThisDate)
        ' Moves back to the first of the month by subtracting (day - 1). For example, the 17th
        ' plus -16 gives the 1st, with the same time of day.
        Dim runDate As Date = DateAdd(DateInterval.Day, -dayOfMonth + 1, useThisDate)
        ' Weekday numbering here is Sunday=1 through Saturday=7, and every offset below uses that
        ' numbering.
        Dim weekdayNumber As Integer = Weekday(runDate, FirstDayOfWeek.Sunday)

        If weekOfMonth = 0 Then
            ' Sunday is the only day before Monday, so the first Monday is one day later, on the
            ' 2nd.
            If weekdayNumber = 1 Then
                runDate = DateAdd(DateInterval.Day, 2 - weekdayNumber, runDate)
            ElseIf weekdayNumber <> 2 Then
                ' If the 1st is a Wednesday (4), adding 9-4=5 days gives the 6th, which is a
                ' Monday.
                runDate = DateAdd(DateInterval.Day, 9 - weekdayNumber, runDate)
            End If
            nextRunDate = runDate
        ElseIf weekOfMonth = 1 Then
            If weekdayNumber = 1 Then
                ' The second Monday is the first Monday plus 7. If the 1st is a Wednesday, adding
                ' 16-4=12 days gives the 13th.
                runDate = DateAdd(DateInterval.Day, 8, runDate)
            ElseIf weekdayNumber = 2 Then
                runDate = DateAdd(DateInterval.Day, 7, runDate)
            Else
                runDate = DateAdd(DateInterval.Day, 16 - weekdayNumber, runDate)
            End If
            nextRunDate = runDate
        ElseIf weekOfMonth = 2 Then
            If weekdayNumber = 1 Then
                runDate = DateAdd(DateInterval.Day, 15, runDate)
            ElseIf weekdayNumber = 2 Then
                runDate = DateAdd(DateInterval.Day, 14, runDate)
            Else
                runDate = DateAdd(DateInterval.Day, 23 - weekdayNumber, runDate)
            End If
            nextRunDate = runDate
        ElseIf weekOfMonth = 3 Then
            ' The fourth Monday falls on the 28th at the latest, so the offsets for cases 0 to 3
            ' never run past the end of any month.
            If weekdayNumber = 1 Then
                runDate = DateAdd(DateInterval.Day, 22, runDate)
            ElseIf weekdayNumber = 2 Then
                runDate = DateAdd(DateInterval.Day, 21, runDate)
            Else
                runDate = DateAdd(DateInterval.Day, 30 - weekdayNumber, runDate)
            End If
            nextRunDate = runDate
        ElseIf weekOfMonth = 4 Then
            ' Adding a month to the 1st always lands on the next 1st, so going back one day gives
            ' the last day for months of 28 to 31 days.
            runDate = DateAdd(DateInterval.Month, 1, runDate)
            runDate = DateAdd(DateInterval.Day, -1, runDate)
            weekdayNumber = Weekday(runDate, FirstDayOfWeek.Sunday)
            If weekdayNumber = 1 Then
                ' If the last day is a Sunday, adding 1-7=-6 days gives the Monday six days
                ' earlier.
                runDate = DateAdd(DateInterval.Day, weekdayNumber - 7, runDate)
            ElseIf weekdayNumber <> 2 Then
                ' If the last day is a Thursday (5), adding -5+2=-3 days gives the Monday of the
                ' same week.
                runDate = DateAdd(DateInterval.Day, -weekdayNumber + 2, runDate)
            End If
            nextRunDate = runDate
        End If

        Return nextRunDate
    End Function

    ''' <summary>
    ''' Uses the same scheme as the Monday version, with Tuesday (3) as the target. Sunday and
    ''' Monday come before Tuesday, so for those days the offsets move forward within the same week.
    ''' </summary>
    Private Function CalculateNextRunTime_Monthly_Tuesday(ByVal weekOfMonth As Byte, ByVal useThisDate As Date) As Date
        Dim nextRunDate As Date
        Dim dayOfMonth As Integer = Day(useThisDate)
        Dim runDate As Date = DateAdd(DateInterval.Day, -dayOfMonth + 1, useThisDate)
        Dim weekdayNumber As Integer = Weekday(runDate, FirstDayOfWeek.Sunday)

        If weekOfMonth = 0 Then
            If weekdayNumber = 1 Or weekdayNumber = 2 Then
                ' If the 1st is a Sunday, adding 3-1=2 days gives the 3rd, which is a Tuesday.
                runDate = DateAdd(DateInterval.Day, 3 - weekdayNumber, runDate)
            ElseIf weekdayNumber <> 3 Then
                ' If the 1st is a Friday (6), adding 10-6=4 days gives the 5th, which is the next
                ' Tuesday.
                runDate = DateAdd(DateInterval.Day, 10 - weekdayNumber, runDate)
            End If
            nextRunDate = runDate
        ElseIf weekOfMonth = 1 Then
            If weekdayNumber = 1 Or weekdayNumber = 2 Then
                runDate = DateAdd(DateInterval.Day, 10 - weekdayNumber, runDate)
            ElseIf weekdayNumber = 3 Then
                runDate = DateAdd(DateInterval.Day, 7, runDate)
            Else
                runDate = DateAdd(DateInterval.Day, 17 - weekdayNumber, runDate)
            End If
            nextRunDate = runDate
        ElseIf weekOfMonth = 2 Then
            If weekdayNumber = 1 Or weekdayNumber = 2 Then
                runDate = DateAdd(DateInterval.Day, 17 - weekdayNumber, runDate)
            ElseIf weekdayNumber = 3 Then
                runDate = DateAdd(DateInterval.Day, 14, runDate)
            Else
                runDate = DateAdd(DateInterval.Day, 24 - weekdayNumber, runDate)
            End If
            nextRunDate = runDate
        ElseIf weekOfMonth = 3 Then
            If weekdayNumber = 1 Or weekdayNumber = 2 Then
                runDate = DateAdd(DateInterval.Day, 24 - weekdayNumber, runDate)
            ElseIf weekdayNumber = 3 Then
                runDate = DateAdd(DateInterval.Day, 21, runDate)
            Else
                runDate = DateAdd(DateInterval.Day, 31 - weekdayNumber, runDate)
            End If
            nextRunDate = runDate
        ElseIf weekOfMonth = 4 Then
            runDate = DateAdd(DateInterval.Month, 1, runDate)
            runDate = DateAdd(DateInterval.Day, -1, runDate)
            weekdayNumber = Weekday(runDate, FirstDayOfWeek.Sunday)
            If weekdayNumber = 1 Or weekdayNumber = 2 Then
                ' If the last day is a Monday (2), adding -7+(3-2)=-6 days gives the Tuesday of
                ' the week before.
                runDate = DateAdd(DateInterval.Day, -7 + (3 - weekdayNumber), runDate)
            ElseIf weekdayNumber <> 3 Then
                ' If the last day is a Saturday (7), adding -7+3=-4 days gives that week's
                ' Tuesday.
                runDate = DateAdd(DateInterval.Day, -weekdayNumber + 3, runDate)
            End If
            nextRunDate = runDate
        End If

        Return nextRunDate
    End Function

    ''' <summary>
    ''' Same scheme again, with Wednesday (4) as the target. Sunday through Tuesday lead up to it
    ''' within the same week.
    ''' </summary>
    Private Function CalculateNextRunTime_Monthly_Wednesday(ByVal weekOfMonth As Byte, ByVal useThisDate As Date) As Date
        Dim nextRunDate As Date
        Dim dayOfMonth As Integer = Day(useThisDate)
        Dim runDate As Date = DateAdd(DateInterval.Day, -dayOfMonth + 1, useThisDate)
        Dim weekdayNumber As Integer = Weekday(runDate, FirstDayOfWeek.Sunday)

        If weekOfMonth = 0 Then
            If weekdayNumber = 1 Or weekdayNumber = 2 Or weekdayNumber = 3 Then
                ' If the 1st is a Monday (2), adding 4-2=2 days gives the 3rd.
                runDate = DateAdd(DateInterval.Day, 4 - weekdayNumber, runDate)
            ElseIf weekdayNumber <> 4 Then
                runDate = DateAdd(DateInterval.Day, 11 - weekdayNumber, runDate)
            End If
            nextRunDate = runDate
        ElseIf weekOfMonth = 1 Then
            If weekdayNumber = 1 Or weekdayNumber = 2 Or weekdayNumber = 3 Then
                runDate = DateAdd(DateInterval.Day, 11 - weekdayNumber, runDate)
            ElseIf weekdayNumber = 4 Then
                runDate = DateAdd(DateInterval.Day, 7, runDate)
            Else
                runDate = DateAdd(DateInterval.Day, 18 - weekdayNumber, runDate)
            End If
            nextRunDate = runDate
        ElseIf weekOfMonth = 2 Then
            If weekdayNumber = 1 Or weekdayNumber = 2 Or weekdayNumber = 3 Then
                runDate = DateAdd(DateInterval.Day, 18 - weekdayNumber, runDate)
            ElseIf weekdayNumber = 4 Then
                runDate = DateAdd(DateInterval.Day, 14, runDate)
            Else
                runDate = DateAdd(DateInterval.Day, 25 - weekdayNumber, runDate)
            End If
            nextRunDate = runDate
        ElseIf weekOfMonth = 3 Then
            If weekdayNumber = 1 Or weekdayNumber = 2 Or weekdayNumber = 3 Then
                runDate = DateAdd(DateInterval.Day, 25 - weekdayNumber, runDate)
            ElseIf weekdayNumber = 4 Then
                runDate = DateAdd(DateInterval.Day, 21, runDate)
            Else
                runDate = DateAdd(DateInterval.Day, 32 - weekdayNumber, runDate)
            End If
            nextRunDate = runDate
        ElseIf weekOfMonth = 4 Then
            runDate = DateAdd(DateInterval.Month, 1, runDate)
            runDate = DateAdd(DateInterval.Day, -1, runDate)
            weekdayNumber = Weekday(runDate, FirstDayOfWeek.Sunday)
            If weekdayNumber = 1 Or weekdayNumber = 2 Or weekdayNumber = 3 Then
                ' If the last day is a Tuesday (3), adding -7+1=-6 days gives the Wednesday of the
                ' week before.
                runDate = DateAdd(DateInterval.Day, -7 + (4 - weekdayNumber), runDate)
            ElseIf weekdayNumber <> 4 Then
                ' If the last day is a Friday (6), adding -6+4=-2 days gives the Wednesday two
                ' days earlier.
                runDate = DateAdd(DateInterval.Day, -weekdayNumber + 4, runDate)
            End If
            nextRunDate = runDate
        End If

        Return nextRunDate
    End Function

    ''' <summary>
    ''' Here the grouping is reversed, with Thursday (5) as the target. Friday and Saturday come
    ''' after Thursday, so they roll forward to the next week, while Sunday through Wednesday move
    ''' forward within the same week.
    ''' </summary>
    Private Function CalculateNextRunTime_Monthly_Thursday(ByVal weekOfMonth As Byte, ByVal useThisDate As Date) As Date
        Dim nextRunDate As Date
        Dim dayOfMonth As Integer = Day(useThisDate)
        Dim runDate As Date = DateAdd(DateInterval.Day, -dayOfMonth + 1, useThisDate)
        Dim weekdayNumber As Integer = Weekday(runDate, FirstDayOfWeek.Sunday)

        If weekOfMonth = 0 Then
            If weekdayNumber = 6 Or weekdayNumber = 7 Then
                ' If the 1st is a Saturday (7), adding 12-7=5 days gives the 6th, which is a
                ' Thursday.
                runDate = DateAdd(DateInterval.Day, 12 - weekdayNumber, runDate)
            ElseIf weekdayNumber <> 5 Then
                ' If the 1st is a Sunday (1), adding 5-1=4 days gives the 5th.
                runDate = DateAdd(DateInterval.Day, 5 - weekdayNumber, runDate)
            End If
            nextRunDate = runDate
        ElseIf weekOfMonth = 1 Then
            If weekdayNumber = 6 Or weekdayNumber = 7 Then
                runDate = DateAdd(DateInterval.Day, 19 - weekdayNumber, runDate)
            ElseIf weekdayNumber = 5 Then
                runDate = DateAdd(DateInterval.Day, 7, runDate)
            Else
                runDate = DateAdd(DateInterval.Day, 12 - weekdayNumber, runDate)
            End If
            nextRunDate = runDate
        ElseIf weekOfMonth = 2 Then
            If weekdayNumber = 6 Or weekdayNumber = 7 Then
                runDate = DateAdd(DateInterval.Day, 26 - weekdayNumber, runDate)
            ElseIf weekdayNumber = 5 Then
                runDate = DateAdd(DateInterval.Day, 14, runDate)
            Else
                runDate = DateAdd(DateInterval.Day, 19 - weekdayNumber, runDate)
            End If
            nextRunDate = runDate
        ElseIf weekOfMonth = 3 Then
            If weekdayNumber = 6 Or weekdayNumber = 7 Then
                runDate = DateAdd(DateInterval.Day, 33 - weekdayNumber, runDate)
            ElseIf weekdayNumber = 5 Then
                runDate = DateAdd(DateInterval.Day, 21, runDate)
            Else
                runDate = DateAdd(DateInterval.Day, 26 - weekdayNumber, runDate)
            End If
            nextRunDate = runDate
        ElseIf weekOfMonth = 4 Then
            runDate = DateAdd(DateInterval.Month, 1, runDate)
            runDate = DateAdd(DateInterval.Day, -1, runDate)
            weekdayNumber = Weekday(runDate, FirstDayOfWeek.Sunday)
            If weekdayNumber = 6 Or weekdayNumber = 7 Then
                ' If the last day is a Saturday (7), adding -7+5=-2 days gives the Thursday two
                ' days earlier.
                runDate = DateAdd(DateInterval.Day, -weekdayNumber + 5, runDate)
            ElseIf weekdayNumber <> 5 Then
                ' If the last day is a Wednesday (4), adding -7+(5-4)=-6 days gives the Thursday
                ' of the week before.
                runDate = DateAdd(DateInterval.Day, -7 + (5 - weekdayNumber), runDate)
            End If
            nextRunDate = runDate
        End If

        Return nextRunDate
    End Function

    ''' <summary>
    ''' Targets Friday (6). Saturday is the only day after it, so it is the only case that rolls to
    ''' the next week.
    ''' </summary>
    Private Function CalculateNextRunTime_Monthly_Friday(ByVal weekOfMonth As Byte, ByVal useThisDate As Date) As Date
        Dim nextRunDate As Date
        Dim dayOfMonth As Integer = Day(useThisDate)
        Dim runDate As Date = DateAdd(DateInterval.Day, -dayOfMonth + 1, useThisDate)
        Dim weekdayNumber As Integer = Weekday(runDate, FirstDayOfWeek.Sunday)

        If weekOfMonth = 0 Then
            If weekdayNumber = 7 Then
                ' If the 1st is a Saturday, adding 13-7=6 days gives the 7th, which is a Friday.
                runDate = DateAdd(DateInterval.Day, 13 - weekdayNumber, runDate)
            ElseIf weekdayNumber <> 6 Then
                runDate = DateAdd(DateInterval.Day, 6 - weekdayNumber, runDate)
            End If
            nextRunDate = runDate
        ElseIf weekOfMonth = 1 Then
            If weekdayNumber = 7 Then
                runDate = DateAdd(DateInterval.Day, 20 - weekdayNumber, runDate)
            ElseIf weekdayNumber = 6 Then
                runDate = DateAdd(DateInterval.Day, 7, runDate)
            Else
                runDate = DateAdd(DateInterval.Day, 13 - weekdayNumber, runDate)
            End If
            nextRunDate = runDate
        ElseIf weekOfMonth = 2 Then
            If weekdayNumber = 7 Then
                runDate = DateAdd(DateInterval.Day, 27 - weekdayNumber, runDate)
            ElseIf weekdayNumber = 6 Then
                runDate = DateAdd(DateInterval.Day, 14, runDate)
            Else
                runDate = DateAdd(DateInterval.Day, 20 - weekdayNumber, runDate)
            End If
            nextRunDate = runDate
        ElseIf weekOfMonth = 3 Then
            If weekdayNumber = 7 Then
                runDate = DateAdd(DateInterval.Day, 34 - weekdayNumber, runDate)
            ElseIf weekdayNumber = 6 Then
                runDate = DateAdd(DateInterval.Day, 21, runDate)
            Else
                runDate = DateAdd(DateInterval.Day, 27 - weekdayNumber, runDate)
            End If
            nextRunDate = runDate
        ElseIf weekOfMonth = 4 Then
            runDate = DateAdd(DateInterval.Month, 1, runDate)
            runDate = DateAdd(DateInterval.Day, -1, runDate)
            weekdayNumber = Weekday(runDate, FirstDayOfWeek.Sunday)
            If weekdayNumber = 7 Then
                runDate = DateAdd(DateInterval.Day, -weekdayNumber + 6, runDate)
            ElseIf weekdayNumber <> 6 Then
                ' If the last day is a Tuesday (3), adding -7+3=-4 days gives the Friday of the
                ' week before.
                runDate = DateAdd(DateInterval.Day, -7 + (6 - weekdayNumber), runDate)
            End If
            nextRunDate = runDate
        End If

        Return nextRunDate
    End Function

    ''' <summary>
    ''' Targets Saturday (7), the highest number in the week. Every other starting day reaches
    ''' Saturday by moving forward within the same week.
    ''' </summary>
    Private Function CalculateNextRunTime_Monthly_Saturday(ByVal weekOfMonth As Byte, ByVal useThisDate As Date) As Date
        Dim nextRunDate As Date
        Dim dayOfMonth As Integer = Day(useThisDate)
        Dim runDate As Date = DateAdd(DateInterval.Day, -dayOfMonth + 1, useThisDate)
        Dim weekdayNumber As Integer = Weekday(runDate, FirstDayOfWeek.Sunday)

        If weekOfMonth = 0 Then
            If weekdayNumber <> 7 Then
                ' If the 1st is a Tuesday (3), adding 7-3=4 days gives the 5th, which is a
                ' Saturday.
                runDate = DateAdd(DateInterval.Day, 7 - weekdayNumber, runDate)
            End If
            nextRunDate = runDate
        ElseIf weekOfMonth = 1 Then
            If weekdayNumber = 7 Then
                runDate = DateAdd(DateInterval.Day, 7, runDate)
            Else
                runDate = DateAdd(DateInterval.Day, 14 - weekdayNumber, runDate)
            End If
            nextRunDate = runDate
        ElseIf weekOfMonth = 2 Then
            If weekdayNumber = 7 Then
                runDate = DateAdd(DateInterval.Day, 14, runDate)
            Else
                runDate = DateAdd(DateInterval.Day, 21 - weekdayNumber, runDate)
            End If
            nextRunDate = runDate
        ElseIf weekOfMonth = 3 Then
            If weekdayNumber = 7 Then
                runDate = DateAdd(DateInterval.Day, 21, runDate)
            Else
                runDate = DateAdd(DateInterval.Day, 28 - weekdayNumber, runDate)
            End If
            nextRunDate = runDate
        ElseIf weekOfMonth = 4 Then
            runDate = DateAdd(DateInterval.Month, 1, runDate)
            runDate = DateAdd(DateInterval.Day, -1, runDate)
            weekdayNumber = Weekday(runDate, FirstDayOfWeek.Sunday)
            If weekdayNumber <> 7 Then
                ' The last Saturday is the last day minus its weekday number. For example, a
                ' Wednesday (4) minus 4 days is the Saturday before it.
                runDate = DateAdd(DateInterval.Day, -weekdayNumber, runDate)
            End If
            nextRunDate = runDate
        End If

        Return nextRunDate
    End Function

#End Region

#Region "Sync Steps From Existing File"
    'We're doing the sync in steps ... for greater efficiency and making less chance of a memory overload due to
    '10k records processed at once.
    '
    'Step 1) Create the switchSync record; status New
    '        Initiate the objects involved
    '        
    'Step 2) Check Access to Software
    '           
    '        Update Sync Log status: Validating Access
    '        Update Sync Log status: AccessAccepted; Details: 
    '
    'Part Ia) Parse out the report
    '        Update Sync Log status: Attempting to parse the report; Details: same
    '                
    'Part Ib) Develop the profiles list by branch and classOfService
    '        The report has specifications to take certain branches and COS and names from only certain departments.
    '        
    'Part Ic) Assign projected parameters to existing devices (but not remove them)
    '        This is assuming that the report matches what is in CAIRS
    '        
    'Study the devices; take action
    '
    'Part IIa) After developing the projected part, we need to ship these over to convert them to DTO's; Else there's too much 
    '          memory being used for 10k devices. (Every little attribute associated with the devices counts)

    Friend Sub Do_SyncFromExistingFile(ByVal modState As ModelState,
                                        ByVal userPrivileges As Privileges,
                                        ByVal processHelper As ServiceLogHelper)
        ' Stores the privileges and logging helper in fields that UpdateSyncStatus, the Finally
        ' block and UpdateServiceMessage read. They must be set before the private overload runs.
        Me.m_UserPrivs = userPrivileges
        Me.m_ServiceLogHelper = processHelper
        Do_SyncFromExistingFile(modState)
    End Sub

    ''' <summary>
    ''' Writes a status, and optional details, to the sync log row identified by args.SyncLogGuid,
    ''' using a dedicated ModelState request.
    ''' </summary>
    Private Sub UpdateSyncStatus(syncLog As SwitchSyncLog, args As SwitchSyncArgs, newStatus As Global.Unique.DTO.Table.SwitchSyncLog.SwitchSyncStatus, Optional details As String = Nothing)
        Using modelStateUpdateStatus As New ModelState("SwitchSyncLog.UPDATE.SyncStatus")
            modelStateUpdateStatus.HashTable.Add("GUID", args.SyncLogGuid)
            modelStateUpdateStatus.HashTable.Add("StatusCode", newStatus)
            ' The details key is added only when there is text, so a plain status change sends no
            ' details entry.
            If Not String.IsNullOrEmpty(details) Then
                modelStateUpdateStatus.HashTable.Add("SwitchDataSync.SyncDetails", details)
            End If
            syncLog.ProcessRequest(modelStateUpdateStatus, Me.m_UserPrivs)
            ' ProcessRequest reports a failure through the model state's Exception property rather
            ' than by throwing. Rethrowing it here means a failed status write sends the sync into
            ' its Catch block.
            If Not modelStateUpdateStatus.Exception Is Nothing Then
                Throw modelStateUpdateStatus.Exception
            End If
        End Using
    End Sub

    Private Sub ParseReport(syncExistingArgs As SwitchSyncArgs)
        ' Reports progress as step 1 of the 8 set in CESSwitchSyncHelper.TotalSteps.
        CESSwitchSyncHelper.UpdateMajorProgress(syncExistingArgs.SyncLogGuid, 1, "Parsing data from switch", syncExistingArgs.Performance)
        UpdateServiceMessage("Parse out Report", Global.Unique.DTO.Table.ServiceManagerLogging.NotificationLevel.Minimal)
        Dim sr As New SwitchReports
        ' The report parsing is done by SwitchReports, which works on the same args object that
        ' the later comparison receives.
        sr.Do_GetReportTable(syncExistingArgs)
    End Sub

    Private Sub PerformComparison(syncExistingArgs As SwitchSyncArgs)
        UpdateServiceMessage("Perform Data Comparison", Global.Unique.DTO.Table.ServiceManagerLogging.NotificationLevel.Minimal)
        ' The args are initialised for comparison before the comparison itself runs.
        Do_PerformComparison_InitSwitchSyncArgs(syncExistingArgs)
        Do_PerformComparison(syncExistingArgs)
    End Sub

    Private Sub SetStatusAsCompleted(syncLog As SwitchSyncLog, syncExistingArgs As SwitchSyncArgs)
        ' Step 8 of 8 marks the end of the progress sequence.
        CESSwitchSyncHelper.UpdateMajorProgress(syncExistingArgs.SyncLogGuid, 8, "Sync complete", syncExistingArgs.Performance)
        UpdateServiceMessage("Set To Complete", Global.Unique.DTO.Table.ServiceManagerLogging.NotificationLevel.Minimal)
        UpdateSyncStatus(syncLog, syncExistingArgs, Global.Unique.DTO.Table.SwitchSyncLog.SwitchSyncStatus.Completed)
    End Sub

    Private Sub UpdateServiceMessage(message As String, level As Global.Unique.DTO.Table.ServiceManagerLogging.NotificationLevel)
        ' When no logging helper was supplied, service messages are silently dropped.
        If m_ServiceLogHelper Is Nothing Then Return
        m_ServiceLogHelper.UpdateMessage(message, level)
    End Sub

    ''' <summary>
    ''' Runs the whole sync from a model state that points at an existing report. Status, progress
    ''' and details are written to the sync log through syncLog, keyed by the GUID held in the args.
    ''' </summary>
    Private Sub Do_SyncFromExistingFile(ByVal p_modelState As ModelState)
        'Major things here
        'Part I) Create the traits of the device types
        'Part II) Run the device type against the sync report
        'Part III) Modify CAIRS Devices based on project
        'Part IV) Add New Devices from the Sync Report
        CESSwitchSyncHelper.TotalSteps = 8

        Dim swHelper As New SwitchSyncModelHelper(p_modelState)
        ' The args are built before the Try, so a failure here leaves the log status untouched and
        ' skips the Finally work.
        Dim syncExistingArgs As SwitchSyncArgs = SwitchSyncArgs.NewFromExistingFile(swHelper)
        Dim syncLog As New SwitchSyncLog

        Try
            'Part 1: Create the switchSync record; status New
            'Part 2: Initiate the objects involved
            '        - switchSync Switch
            '        - project from devices
            '        - Validate Access
            UpdateSyncStatus(syncLog, syncExistingArgs, Global.Unique.DTO.Table.SwitchSyncLog.SwitchSyncStatus.Processing)
            'Part 3: Parse out the report
            ParseReport(syncExistingArgs)
            'Part 4: Perform Data Comparison
            PerformComparison(syncExistingArgs)
            'Final Part: Set the status as complete
            SetStatusAsCompleted(syncLog, syncExistingArgs)

        Catch ex As Exception
            ' The failure message is logged at level None.
            UpdateServiceMessage("Sync Failed: " & ex.Message, Global.Unique.DTO.Table.ServiceManagerLogging.NotificationLevel.None)
            ' The status write is wrapped so that a second failure cannot replace the original
            ' exception that is rethrown below.
            Try
                UpdateSyncStatus(syncLog, syncExistingArgs, Global.Unique.DTO.Table.SwitchSyncLog.SwitchSyncStatus.FailedSync, "Sync failed:" & vbCrLf & ex.Message)
            Catch
            End Try
            ' Stores the full exception text, including the stack trace, in addition to the short
            ' message saved with the status.
            syncLog.UpdateSyncDetails(syncExistingArgs.SyncLogGuid, ex.ToString)
            ' A bare Throw rethrows the original exception with its stack trace intact.
            Throw
        Finally
            ' Because this runs in Finally, the completion date is stamped for both successful and
            ' failed syncs.
            Using modelStateUpdateDate As New ModelState("SwitchSyncLog.UPDATE.UpdateDateCompleted")
                modelStateUpdateDate.HashTable.Add("GUID", syncExistingArgs.SyncLogGuid)
                syncLog.ProcessRequest(modelStateUpdateDate, Me.m_UserPrivs)
            End Using

            'write performance.
            LogPerformance(syncLog, syncExistingArgs)
        End Try
    End Sub


    ''' <summary>
    ''' Writes performance results to the sync log only when args, the Performance object and
    ''' IncludePerformanceMetrics are all present and enabled. Each result string is saved as a
    ''' separate details entry.
    ''' </summary>
    Private Sub LogPerformance(syncLog As SwitchSyncLog, syncArgs As SwitchSyncArgs)
        If syncArgs Is Nothing Then Return
        If syncArgs.Performance Is Nothing Then Return
        If syncArgs.IncludePerformanceMetrics = False Then Return
        Dim results As List(Of String) = syncArgs.Performance.GetResults()
        For Each tmpResultString As String In results
            syncLog.UpdateSyncDetails(syncArgs.SyncLogGuid, tmpResultString, syncArgs.Performance)
        Next
        ' The collected metrics are reset once they have been written.
        syncArgs.Performance.ResetAll()

    End Sub

#End Region

#Region "Funcs By Existing File"

    ''' <summary>
    ''' Stores the privileges for this request, then converts DumpRange through the private
    ''' overload.
    ''' </summary>
    Friend Sub Do_GetCairsSwitchPrefix(ByVal modState As ModelState, ByVal userPrivileges As Privileges)
        Me.m_UserPrivs = userPrivileges
        Do_GetCairsSwitchPrefix(modState)
    End Sub

    ''' <summary>
    ''' Reads DumpRange, SwitchGUID and CairsDialPrefix from the model state, converts the range
    ''' with the switch's number plan, and writes the result back under DumpRange.
    ''' </summary>
    Private Sub Do_GetCairsSwitchPrefix(ByVal p_modelState As ModelState)
        Dim dumprange As String = CType(p_modelState.HashTable("DumpRange"), String)
        Dim switchTargetedGuid As Guid = CType(p_modelState.HashTable("SwitchGUID"), Guid)
        ' This flag selects the direction in ConvertedDialPlan. True matches on the column-2
        ' prefix and writes the column-1 prefix, and False does the reverse.
        Dim cairsDialPrefix As Boolean = ConvHelper.TryBoolean(p_modelState.HashTable("CairsDialPrefix"), False)
        Dim singleNumber As String = ""
        Dim singleNumberReplace As String = ""
        Dim numberPlanMainTable As DataTable
        Dim convertedNumber As String = dumprange

        ' InStr is 1-based and returns 0 when "&&" is absent, so a positive value means the range
        ' holds two numbers.
        Dim findingSignInDumpRange As Integer = InStr(dumprange, "&&")

        numberPlanMainTable = GetNumberPlanMainBySwitch_SwitchGUID(switchTargetedGuid)

        If numberPlanMainTable.Rows.Count > 0 Then
            If findingSignInDumpRange > 0 Then
                ' For "5551234&&5559999", InStr gives 8, so Left takes the 7 characters "5551234"
                ' and Mid starting at 10 takes "5559999". Only the first "&&" splits the value.
                singleNumber = Left(dumprange, findingSignInDumpRange - 1)
                singleNumberReplace = Mid(dumprange, findingSignInDumpRange + 2)
                singleNumber = ConvertedDialPlan(numberPlanMainTable, singleNumber, cairsDialPrefix)
                singleNumberReplace = ConvertedDialPlan(numberPlanMainTable, singleNumberReplace, cairsDialPrefix)
                convertedNumber = singleNumber & "&&" & singleNumberReplace
            Else
                convertedNumber = ConvertedDialPlan(numberPlanMainTable, dumprange, cairsDialPrefix)
            End If
        End If
        ' When the switch has no plan rows, DumpRange is written back unchanged.
        p_modelState.HashTable("DumpRange") = convertedNumber
    End Sub

    ''' <summary>
    ''' Returns the first table from the query for the switch's number plan rows. Only rows whose
    ''' CAIRS prefix, switch prefix and base digits are all non-null are included.
    ''' </summary>
    Public Function GetNumberPlanMainBySwitch_SwitchGUID(switchGUID As Guid) As DataTable
        Dim daoHelper As New DAOHelper()
        Dim ds As New DataSet()

        Dim cmd As System.Data.Common.DbCommand = GetNumberPlanMainBySwitch_SwitchGUIDCommand(daoHelper, switchGUID)
        ds = daoHelper.DB.ExecuteDataSet(cmd)
        ' The command selects from a single view, so its result is the first table in the DataSet.
        Return ds.Tables(0)
    End Function

    ''' <summary>
    ''' Builds the SELECT * command for the view, filtered by switch and by non-null prefix and
    ''' digit fields. ConvertedDialPlan reads the returned rows by column index, so it depends on
    ''' the column order of this view.
    ''' </summary>
    Private Function GetNumberPlanMainBySwitch_SwitchGUIDCommand(ByVal doHelper As DAOHelper, ByVal switchGUID As Guid) As System.Data.Common.DbCommand
        Dim s As New Schema.View.NumberPlanMainBySwitch
        Dim command As New DAOHelper.DAOCommandBuilder(doHelper)
        command.AddRawSQLText("SELECT * FROM " & s.ViewName)
        command.AddRawSQLText(" WHERE ")
        ' The switch GUID is passed as a typed Guid parameter rather than being concatenated into
        ' the SQL text.
        command.AddSQLExpression(s.Fn(Schema.View.NumberPlanMainBySwitch.Fields.SwitchGUID), "=", switchGUID, Data.DbType.Guid)
        command.AddRawSQLText(" AND (")
        command.AddRawSQLText(s.Fn(Schema.View.NumberPlanMainBySwitch.Fields.Cairs_Prefix))
        command.AddRawSQLText(" IS NOT NULL )")
        command.AddRawSQLText(" AND (")
        command.AddRawSQLText(s.Fn(Schema.View.NumberPlanMainBySwitch.Fields.Switch_Prefix))
        command.AddRawSQLText(" IS NOT NULL )")
        command.AddRawSQLText(" AND (")
        command.AddRawSQLText(s.Fn(Schema.View.NumberPlanMainBySwitch.Fields.Base_Digits))
        command.AddRawSQLText(" IS NOT NULL )")
        Return command.BuildDbCommand
    End Function

    ''' <summary>
    ''' Rewrites singleNumber using the first plan row whose prefix plus the row's digit count
    ''' matches the whole number. If no row matches, or the table is empty, the input is returned
    ''' unchanged.
    ''' </summary>
    Public Function ConvertedDialPlan(ByVal dtDialPlanMain As DataTable,
                                      ByVal singleNumber As String,
                                      Optional ByVal convertToCairs As Boolean = False) As String
        Dim DialPlanPrefix As String = ""
        Dim DialPlanPrefixAdd As String = ""
        Dim NumberOfDigitsDialed As Integer
        Dim matchInput As String = ""
        Dim digi As Match
        Dim matchOutput As String = ""
        Dim convertedNumber As String = singleNumber

        'if convertToCairs is false, preformat to converted from CAIRS

        If dtDialPlanMain.Rows.Count > 0 Then
            ' The loop exits on the first match, so when several rows fit, the order the rows come
            ' back in decides the result. The query has no ORDER BY.
            For Each dr As DataRow In dtDialPlanMain.Rows
                ' Column 1 holds a prefix, column 2 holds the replacement prefix, and column 3
                ' holds the count of trailing digits that are kept.
                DialPlanPrefix = CStr(dr(1))
                DialPlanPrefixAdd = CStr(dr(2))
                NumberOfDigitsDialed = CInt(dr(3))
                If convertToCairs Then
                    ' Prefix values are placed into the pattern as regex text, without
                    ' escaping. The pattern is anchored when tested, so the whole number
                    ' must match.
                    matchInput = "(?<NUM>" & DialPlanPrefixAdd & "[\d]{" & NumberOfDigitsDialed & "})"
                    matchOutput = DialPlanPrefix
                Else
                    matchInput = "(?<NUM>" & DialPlanPrefix & "[\d]{" & NumberOfDigitsDialed & "})"
                    matchOutput = DialPlanPrefixAdd
                End If
                If Regex.IsMatch(singleNumber, "^" & matchInput & "$") Then
                    ' For a row with prefix "9", replacement "555" and 4 digits, and
                    ' convertToCairs False, "91234" matches "^(?<NUM>9[\d]{4})$" and becomes "555"
                    ' & "1234" = "5551234". With True, "5551234" converts back to "91234".
                    convertedNumber = matchOutput & Right(singleNumber, NumberOfDigitsDialed)
                    Exit For
                End If
            Next
        End If

        ' The result is either the rewritten number or the original input.
        Return convertedNumber
    End Function

#End Region

End Class
