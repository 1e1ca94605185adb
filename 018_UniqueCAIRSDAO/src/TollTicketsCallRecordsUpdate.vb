Imports Unique.CAIRS.Common
Imports Unique.Utilities
Imports System.Text.RegularExpressions
Imports Unique.CAIRS.Common.Helpers.DAOCore.Log

Public Class TollTicketsCallRecordsUpdate
    Inherits DAOBase

    'The initial time span used in the SQL Select statement used for matching call record start time and end toll ticket terminate time.
    Private m_InitCallRecTimeSpan As Integer = 60

    'Used by m_InitialCallRecSpan in incremental updates to give a new time span to use in subsequent SQL Select
    '  statements used for matching call record start time and end toll ticket terminate time.
    Const m_IncrementLess As Integer = 10
    Const m_IncrementMore As Integer = 60
    Const m_addToLastConnectedForRequestorConnectTime As Integer = 45

#Region "Private Module-Level Variables"

    Private m_CallRecordPrivs As Unique.CAIRS.Common.Privileges
    Private m_ModelState As Utilities.ModelState
    Private m_BeginTime As Date
    Private m_EndTime As Date
    Private m_ErrorMessage As String = ""
    Private m_CallRecordGUID As Guid

    Private tmpCallDate As Date

#End Region


    Private CallTimeWindow As Short = 5

    Private m_daoHelper As DAOHelper

    Private Shared m_actionsClass As Unique.CAIRS.Common.Actions.TollTicketsCallRecordsUpdate

    Private prevRecordDateDiff As Long = 0

    Sub New()
        ' Settings must be Shared because it runs before the base constructor, when no instance
        ' exists yet.
        MyBase.New(Settings)
    End Sub
#Region "Extending DAO base"

    ''' <summary>
    ''' Every construction replaces the shared m_actionsClass, so all instances share the most
    ''' recently created one.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        m_actionsClass = New Unique.CAIRS.Common.Actions.TollTicketsCallRecordsUpdate
        Dim s As New DAOBaseHelper(m_actionsClass, _
                               "Handles updating Call Record table with Bill To Numbers from Toll Tickets")
        s.SourceSchema = New Unique.CAIRS.Common.Schema.TollTicketsCallRecordsUpdate

        s.Displays.InsertUpdate = "TollTicketsCallRecordsUpdate.InsertUpdate"
        s.Displays.ListClass = m_actionsClass.DisplayList

        s.UpdateActionAllowsAllChanges = True
        Return s
    End Function

    Enum IfConferenceIsDetail
        NotConference = 0
        Yes = 1
        No = 2
    End Enum

    Enum TollTicketType
        Regular = 0
        Conference = 1
    End Enum

    ''' <summary>
    ''' Each member's name is also its column name in the detail table. A few reads index a row by
    ''' the member itself, which converts to the column's position. Keep the members in the same
    ''' order as the columns added in CreateEmptyDetailTable, and rename a member only together with
    ''' every use of its column.
    ''' </summary>
    Enum DetailRecord
        'declare the fields in the data table used by ProcessTollTickets_BillEntity  :
        Called_Number
        UTC_Connect_DateTime
        UTC_Closed_DateTime
        Toll_Ticket_Type
        Record_To_Update_Guid
        If_Conference_Is_Detail
        Call_Record_GUID
        BACGUID
        OrgGUID
        TollTicketMainGUID
        TCOGUID
    End Enum

    'Some updating actions are run from parent button clicks, some from List button click (if no parent button
    'defined). To prevent popups from external apps (file save) from causing UI error,  must use custom key
    'to pick up the list button clicks, and main lIst must call 'actionmLoadData in list.mpublic_showList' routine.
    'This routine over-rrides base
    Protected Overrides Sub ManageCustomActionKey(p_modelState As Utilities.ModelState)
        ' Only the list key for associated call records is handled here. All other keys go to the
        ' base class.
        Select Case p_modelState.ActionKey
            Case "TollTicketsCallRecordsUpdate.LIST.CallRecordsAssociatedWithTollTickets"
                Do_CallRecordsAssociatedWithTollTickets(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    'Reconcile records with existing toll ticket or existing call records

    Private Sub Do_CallRecordsAssociatedWithTollTickets(p_modelState As Utilities.ModelState)
    End Sub

#End Region

    Private Function CreateEmptyDetailTable() As DataTable
        'Create a data table to hold converted toll tickets records - regular detail and conferences.
        'Use like hash table to process call record and conference participants. 
        'Call write call record and conference callers for this temp table.
        Dim dtDetail As New DataTable
        Dim strTrible As String = "CommonDetail"
        ' Columns must be added in DetailRecord order, because some reads use the enum value as a
        ' column position.
        dtDetail.Columns.Add(DetailRecord.Called_Number.ToString, GetType(System.String))
        dtDetail.Columns.Add(DetailRecord.UTC_Connect_DateTime.ToString, GetType(System.DateTime))
        dtDetail.Columns.Add(DetailRecord.UTC_Closed_DateTime.ToString, GetType(System.DateTime))
        ' The ticket type and conference flag are stored as Byte, and the enum values are
        ' converted on assignment.
        dtDetail.Columns.Add(DetailRecord.Toll_Ticket_Type.ToString, GetType(System.Byte))
        dtDetail.Columns.Add(DetailRecord.Record_To_Update_Guid.ToString, GetType(System.Guid))
        dtDetail.Columns.Add(DetailRecord.If_Conference_Is_Detail.ToString, GetType(System.Byte))
        dtDetail.Columns.Add(DetailRecord.Call_Record_GUID.ToString, GetType(System.Guid))
        dtDetail.Columns.Add(DetailRecord.BACGUID.ToString, GetType(System.Guid))
        dtDetail.Columns.Add(DetailRecord.OrgGUID.ToString, GetType(System.Guid))
        dtDetail.Columns.Add(DetailRecord.TollTicketMainGUID.ToString, GetType(System.Guid))
        dtDetail.Columns.Add(DetailRecord.TCOGUID.ToString, GetType(System.Guid))
        dtDetail.TableName = strTrible
        Return dtDetail

    End Function
    Public Sub ProcessTollTickets_UpdateCallRecord(ByVal p_modelState As Utilities.ModelState)
        ' This is stored first because WriteLogMessage builds its logger from this model state on
        ' first use.
        m_ModelState = p_modelState
        Try

            'get the complete toll ticket main things
            ProcessRegularTollTicket()
            ProcessConferenceTollTicket()
        Catch ex As Exception

            ' Any exception stops both passes, so if the regular pass fails, conference tickets
            ' are not processed in this run.
            LogToServiceExceptionLog(ex, "ProcessTollTickets_UpdateCallRecord")

            Dim ixEx As Exception = ex
            Dim errString As String = ""
            ' The messages of the exception chain are joined in order, for example "Outer || Inner
            ' || ".
            Do
                errString = errString & ixEx.Message & " || "
                ixEx = ixEx.InnerException
            Loop While ixEx IsNot Nothing
            EventLogWriter.WriteToEventLog("TollTicketsCallRecordsUpdate.ProcessTollTickets_UpdateCallRecord: " & errString, EventLogEntryType.Error)
        End Try

    End Sub

    Private Sub ProcessRegularTollTicket()
        Dim dtDetail As DataTable = CreateEmptyDetailTable()
        Dim drDetail As DataRow
        Dim objDetail As New Schema.TollTicketDetail
        Dim objMain As New Schema.TollTicketMain
        Dim objTCO As New Schema.ControlNumbersAssigned
        Dim objBAC As New Schema.ControlNumberBillingAssoc
        Dim Item As New Search.Item(objDetail.Fn(Schema.TollTicketDetail.Fields.CallRecordGUID, False), " IS ", DBNull.Value, DbType.Guid, "", Search.SimpleSqlFunctionType.None)
        ' Only detail rows not yet linked to a call record are loaded. UpdateSingleDetailTable
        ' fills CallRecordGUID after a match, which keeps a ticket from being billed again on
        ' later runs.
        Dim dtCallTicketPart As DataTable = DoSelectWithoutDisplay(objDetail.TableName, Item, True, Nothing, 0, "*", Nothing, False)
        'dtCallTicketPart contains only rows regular without a CallRecordGUID
        'For each row in dtCallTicketPart there should exist only one row for CallTicketMain table
        If dtCallTicketPart.Rows.Count > 0 Then
            'process only rows with completed enty.
            Dim dtComleteRows As DataTable = GetDatatableWithOnlyCompletedTollTickets(dtCallTicketPart)
            If dtComleteRows.Rows.Count > 0 Then
                'start building call record.  First convert all fields from detail to call record; row by row
                For Each drTollRow As DataRow In dtComleteRows.Rows
                    ' This is checked once per ticket, so a pause or shutdown takes effect between
                    ' tickets, before the batch update below runs.
                    Unique.Meta.Process.DbPause.CheckPauseOrShutdown()
                    'Start building the detail table with in-sync Bill To Numbers and CallRecordGUIDs
                    Dim MainGUID As Guid = GuidHelper.ObjectToGuid(drTollRow(objDetail.Fn(Schema.TollTicketDetail.Fields.TTMainGUID, False)))
                    Dim closeDateTime As Date = GetClosingTimeFromTTMain(MainGUID)
                    Dim TCOGUID As Guid
                    ' These start as Guid.Empty. If no account association is found they are
                    ' written as Guid.Empty, not DBNull, unlike the conference paths, which leave
                    ' the columns DBNull.
                    Dim BACGUID As Guid = Nothing
                    Dim OrgGUID As Guid = Nothing
                    With objTCO
                        Item = New Search.Item(.Fn(Schema.ControlNumbersAssigned.Fields.TTMainGUID, False), "=", MainGUID, DbType.Guid, "", Search.SimpleSqlFunctionType.None)
                        Dim dtITCO As DataTable = DoSelectWithoutDisplay(.TableName, Item, True, Nothing, 0, "*", Nothing, False)
                        ' A ticket with no control number row is skipped and stays unlinked, so a
                        ' later run picks it up once the row exists. Only the first control number
                        ' row is used.
                        If dtITCO.Rows.Count = 0 Then Continue For
                        TCOGUID = GuidHelper.ObjectToGuid(dtITCO.Rows(0)(.Fn(Schema.ControlNumbersAssigned.Fields.TCOGUID, False)))
                    End With
                    With objBAC
                        Item = New Search.Item(.Fn(Schema.ControlNumberBillingAssoc.Fields.TCOGUID, False), "=", TCOGUID, DbType.Guid, "", Search.SimpleSqlFunctionType.None)
                        Dim dtBAC As DataTable = DoSelectWithoutDisplay(.TableName, Item, True, Nothing, 0, "*", Nothing, False)
                        GetAccountAndOrganizationGUIDs(BACGUID, OrgGUID, dtBAC)

                    End With
                    drDetail = dtDetail.NewRow
                    drDetail(DetailRecord.Called_Number.ToString) = drTollRow(objDetail.Fn(Schema.TollTicketDetail.Fields.Called_Number, False))
                    ' The connect time comes from the detail and the close time from the main
                    ' ticket's ReceivedDate, so the match window runs from the detail's opening to
                    ' the main ticket's receipt.
                    drDetail(DetailRecord.UTC_Connect_DateTime.ToString) = drTollRow(objDetail.Fn(Schema.TollTicketDetail.Fields.UTC_Connection_Made_TimeStamp, False))
                    drDetail(DetailRecord.UTC_Closed_DateTime.ToString) = closeDateTime
                    WriteLogMessage("Common data record: " & drTollRow(objDetail.Fn(Schema.TollTicketDetail.Fields.Called_Number, False)).ToString & _
                                    " Open: " & drTollRow(objDetail.Fn(Schema.TollTicketDetail.Fields.UTC_Connection_Made_TimeStamp, False)).ToString & _
                                    " Close: " & closeDateTime.ToString, "ProcessRegularTollTicket", "Toll Tickets")
                    drDetail(DetailRecord.If_Conference_Is_Detail.ToString) = IfConferenceIsDetail.NotConference
                    drDetail(DetailRecord.Record_To_Update_Guid.ToString) = drTollRow(objDetail.Fn(Schema.TollTicketDetail.Fields.GUID, False))

                    drDetail(DetailRecord.Toll_Ticket_Type.ToString) = TollTicketType.Regular
                    drDetail(DetailRecord.TollTicketMainGUID.ToString) = MainGUID
                    drDetail(DetailRecord.TCOGUID.ToString) = TCOGUID
                    drDetail(DetailRecord.BACGUID.ToString) = BACGUID
                    drDetail(DetailRecord.OrgGUID.ToString) = OrgGUID
                    dtDetail.Rows.Add(drDetail)
                Next
                ' All tickets are matched in one pass after the whole table is built.
                UpdateTollTicket_UpdateCallRecord(dtDetail)
            End If
        End If
    End Sub
    Private Function GetClosingTimeFromTTMain(ByVal TTMainGUID As Guid) As DateTime
        Dim objTTMain As New Schema.TollTicketMain
        With objTTMain
            Dim Item As New Search.Item(.Fn(Schema.TollTicketMain.Fields.GUID, False), "=", TTMainGUID, DbType.Guid, "", Search.SimpleSqlFunctionType.None)
            Dim dtTTMain As DataTable = DoSelectWithoutDisplay(.TableName, Item, True, Nothing, 0, "*", Nothing, False)
            Dim drTTMain As DataRow = dtTTMain.Rows(0)
            ' The main ticket's ReceivedDate serves as the close time. ToUniversalTime treats a
            ' value whose Kind is not Utc as local time. Rows(0) throws when no main ticket row
            ' has this key.
            Return CDate(drTTMain(objTTMain.Fn(Schema.TollTicketMain.Fields.Opening_Date_Time, False))).ToUniversalTime
        End With
    End Function

#Region "Process Conference Call and Participants into Call Record - Update Call Record table Bill To and Call Record GUID."
    'The following regions contain routines to update call record with Bill to and/or copy call record data to the 
    'conference call record to be passed to the Call Record.  The Common Detail data type is used to hold the 
    'converted toll records until both the conference call and call record are written to the database.  In this way,
    'it is less likely to have conference call participant records in the call record without a conference call in the
    'call record table.

    Private Sub ProcessConferenceTollTicket()
        Dim dtConfParts As DataTable
        Dim objConfDetail As New Schema.ConferenceCallTicketDetail
        Dim Item As New Search.Item(objConfDetail.Fn(Schema.ConferenceCallTicketDetail.Fields.CallRecordGUIDForRequestor, False), " IS ", DBNull.Value, DbType.Guid, "", Search.SimpleSqlFunctionType.None)
        Dim dtCallTicketPart As DataTable = DoSelectWithoutDisplay(objConfDetail.TableName, Item, True, Nothing, 0, "*", Nothing, False)
        ' The completed-ticket filter reads the main GUID under the TollTicketDetail column name,
        ' so the conference detail table must have a column with that same name.
        Dim dtComleteRows As DataTable = GetDatatableWithOnlyCompletedTollTickets(dtCallTicketPart)
        If dtComleteRows.Rows.Count > 0 Then
            For Each drConfTTDetail As DataRow In dtComleteRows.Rows
                Unique.Meta.Process.DbPause.CheckPauseOrShutdown()
                dtConfParts = GetParticipantsNumberAndConnectTime(drConfTTDetail)
                ' Each conference is matched and saved before the next one is built.
                If dtConfParts IsNot Nothing Then UpdateTollTicket_UpdateCallRecord(dtConfParts)
            Next
        Else
            'If there are no conference entries with completed toll tickets to bill, then look for the conference 
            ' participants from completed toll tickets and write the call records for them with the billing data.
            dtConfParts = MakeCommonDetailFromConfCallPartAssn()
            If dtConfParts IsNot Nothing Then UpdateTollTicket_UpdateCallRecord(dtConfParts)
        End If
    End Sub
    Private Function MakeCommonDetailFromConfCallPartAssn() As DataTable
        Dim objConfParts As New Schema.ConferenceCallParticipantAssignment
        Dim objConfCallPart As New Schema.ConferenceParticipantMaster
        Dim objConfTT As New Schema.ConferenceCallTicketDetail
        Dim objTCO As New Schema.ControlNumbersAssigned
        Dim objBAC As New Schema.ControlNumberBillingAssoc
        Dim dtDetail As DataTable = CreateEmptyDetailTable()
        Dim drDetail As DataRow
        Dim TTDetailGUID As Guid
        Dim dtDetailTT As DataTable
        Dim closeDateTime As DateTime
        Dim item As Search.Item
        Dim strConnectTimeCnfPart As String = objConfParts.Fn(Schema.ConferenceCallParticipantAssignment.Fields.UTC_Connect_Date_Time, False)
        Dim strCalledNumberCnfPart As String = objConfCallPart.Fn(Schema.ConferenceParticipantMaster.Fields.Phone_Number, False)
        Dim strConfDetailGUIDPart As String = objConfParts.Fn(Schema.ConferenceCallParticipantAssignment.Fields.GUID, False)
        ' Passing Nothing drops the conference filter, so every open, unlinked participant of
        ' every conference is returned.
        Dim dtConfParts As DataTable = GetPartNumberConnectTime_SQLScript(Nothing)
        If dtConfParts.Rows.Count > 0 Then
            For Each drConfPart As DataRow In dtConfParts.Rows
                TTDetailGUID = GuidHelper.ObjectToGuid(drConfPart(objConfParts.Fn(Schema.ConferenceCallParticipantAssignment.Fields.Conference_Call_Detail_GUID, False)))
                'This section for those conference customers who call in to the detail toll ticket number and who were
                'the requestor in the main toll ticket.  
                'RULE:  If the operator has to put the requestor on hold for a second or third call to add a participant, then charge the
                '       organization for the entire time.  However, if the operator is able to add another caller in the same time
                '       as other parties, don't charge for these because it is free, or they have already paid for this extension. 
                If TTDetailGUID <> Guid.Empty Then
                    With objConfTT
                        item = New Search.Item(.Fn(Schema.ConferenceCallTicketDetail.Fields.GUID, False), "=", TTDetailGUID, DbType.Guid, "", Search.SimpleSqlFunctionType.None)
                        dtDetailTT = DoSelectWithoutDisplay(.TableName, item, True, Nothing, 0, "*", Nothing, False)
                        If dtDetailTT Is Nothing OrElse dtDetailTT.Rows.Count = 0 Then Continue For
                        'get the main gUID GUID for billing
                        Dim MainGUID As Guid = GuidHelper.ObjectToGuid(dtDetailTT.Rows(0)(.Fn(Schema.ConferenceCallTicketDetail.Fields.TTMainGUID, False)))
                        If MainGUID = Guid.Empty Then Continue For
                        Dim objMain As New Schema.TollTicketMain
                        item = New Search.Item(objMain.Fn(Schema.TollTicketMain.Fields.GUID, False), "=", MainGUID, DbType.Guid, "", Search.SimpleSqlFunctionType.None)
                        Dim oTTMain As DataTable = DoSelectWithoutDisplay(objMain.TableName, item, True, Nothing, 0, "*", Nothing, False)
                        ' Rows(0) throws when no main ticket row has this key.
                        Dim tollTicketstatus As DTO.Table.TollTicketMain.Status = oTTMain.Rows(0)(objMain.Fn(Schema.TollTicketMain.Fields.Ticket_Status, False))
                        Dim TTstartDate As DateTime = oTTMain.Rows(0)(objMain.Fn(Schema.TollTicketMain.Fields.Opening_Date_Time, False))

                        'Notes to ponder:
                        ' If the participant calls back, start a new call record as a call back. With no call back, we do not
                        ' have another opportunity to re-enter the conference. 

                        'Complete ranitem is the start of the call and the end of the call.  
                        'Conference left is the start of the call + 20 sec for operator to put on hold and move on to next participant and the
                        ' the end is the time the requestor decides to terminate the call. Not necessarily the same as the closing time for 
                        ' the main toll ticket. If we find an end time when the conference call partipant leaves, use it.
                        closeDateTime = tmpCallDate.ToUniversalTime
                        'at this point, we have the starting time (requestor start time),
                        'the completion time from the call record (if they called back - the answer time), and the 
                        'conference call start time (the participant's start time) 
                        'Get a tco guid for each participant; each participant is assigned a tco number.
                        'Replace billing entity in detail record with tco and other stuff.
                        If tollTicketstatus = DTO.Table.TollTicketMain.Status.Complete Then
                            item = New Search.Item(objTCO.Fn(Schema.ControlNumbersAssigned.Fields.TTMainGUID, False), "=", MainGUID, DbType.Guid, "", Search.SimpleSqlFunctionType.None)
                            Dim dtITCO As DataTable = DoSelectWithoutDisplay(objTCO.TableName, item, True, Nothing, 0, "*", Nothing, False)
                            ' Unlike the regular path, a missing control number row throws here
                            ' and ends the whole run.
                            Dim tCOPartGUID As Guid = GuidHelper.ObjectToGuid(dtITCO.Rows(0)(objTCO.Fn(Schema.ControlNumbersAssigned.Fields.TCOGUID, False)))
                            item = New Search.Item(objBAC.Fn(Schema.ControlNumberBillingAssoc.Fields.TCOGUID, False), "=", tCOPartGUID, DbType.Guid, "", Search.SimpleSqlFunctionType.None)
                            Dim dtBAC As DataTable = DoSelectWithoutDisplay(objBAC.TableName, item, True, Nothing, 0, "*", Nothing, False)
                            Dim BACOrgGUID As Guid = Nothing
                            Dim OrgGUID0 As Guid = Nothing
                            GetAccountAndOrganizationGUIDs(BACOrgGUID, OrgGUID0, dtBAC)


                            drDetail = dtDetail.NewRow


                            drDetail(DetailRecord.Called_Number.ToString) = drConfPart(strCalledNumberCnfPart)
                            drDetail(DetailRecord.UTC_Connect_DateTime.ToString) = drConfPart(strConnectTimeCnfPart)
                            drDetail(DetailRecord.UTC_Closed_DateTime.ToString) = closeDateTime

                            drDetail(DetailRecord.Record_To_Update_Guid.ToString) = drConfPart(strConfDetailGUIDPart)
                            drDetail(DetailRecord.Toll_Ticket_Type.ToString) = TollTicketType.Conference
                            drDetail(DetailRecord.If_Conference_Is_Detail.ToString) = IfConferenceIsDetail.No
                            drDetail(DetailRecord.TollTicketMainGUID.ToString) = MainGUID
                            drDetail(DetailRecord.TCOGUID.ToString) = tCOPartGUID
                            ' An empty GUID leaves the column DBNull, which UpdateSingleCallRecord
                            ' then copies onto the call record.
                            If BACOrgGUID <> Guid.Empty AndAlso BACOrgGUID <> Guid.Empty Then drDetail(DetailRecord.BACGUID.ToString) = BACOrgGUID
                            If OrgGUID0 <> Guid.Empty AndAlso OrgGUID0 <> Guid.Empty Then drDetail(DetailRecord.OrgGUID.ToString) = OrgGUID0
                            dtDetail.Rows.Add(drDetail)
                        Else
                            'The conference participant was completed in the Toll Tickets conference detail, but his status
                            ' was changed to incomplete in the main toll ticket. This participant was shed and should not
                            ' have a call details record created.  With the "remove participant" button on the call ticket 
                            'conference detail form, the record here is deleted for those who are not completed.
                            'Continue the for loop by not adding a participant.
                            Continue For
                        End If
                    End With

                End If

            Next
            ' This returns an empty table, not Nothing, when every participant was skipped.
            ' Nothing is returned only when the query found no participants.
            Return dtDetail
        End If
        Return Nothing
    End Function
#End Region

#Region "Call Record Update Call Billing GUIDS and Telephone Number - Regular and Conference Call Parent plus Participants" 
    'Regular calls and conference calls are updated with call record GUIDs and billing (account) GUIDs here.
    Private Sub UpdateTollTicket_UpdateCallRecord(ByVal dtCommonDetail As DataTable)
        Dim dtCallRecord As DataTable
        Dim dtEmptyCallRecord As DataTable = CAIRS.Common.Schema.Helpers.Utility.GetDataTableFromSchema(New CAIRS.Common.Schema.CallRecord, False, False)
        Dim TTType As TollTicketType
        Dim IfConfDetail As IfConferenceIsDetail
        Dim confDetailGuid As Guid = Guid.Empty
        Dim calledNumber As String = ""
        Dim UTCConnectDateTime As DateTime
        Dim UTCClosedDateTime As DateTime
        Dim isSingleRowUpdate As Boolean = False
        Dim CallRecordGuid As Guid = Guid.Empty
        'ProccessRow matches the toll ticket detail record with its corresponding call record(s). Different actions depending
        'on whether the updating record is a single row, multiple single good orgs, correct date ranges, multiple single with
        ' incorrect organizations, correct organization but wrong date ranges,  or multiples with correct organizations but
        'wrong date ranges, conf call parent, or conf call participants.

        ' Start with a simple update of call record with single good regular details.  Update actions on conference call 
        ' detail and participants, multiple single goods, and single goods and multiple single bads with complexity of
        ' single or multiple goods and single or multiples bads are added incrementally.
        For Each drCommonDetail As DataRow In dtCommonDetail.Rows
            'Add use of Matching call record(s) then select processrow type according to number of matching call records.
            'If only one match, process it as a single row, as above.  If there are a multiple matches, decide on how to pick the
            'correct one.  Start with coded logic, then put in the DB.
            'Handle all call records with single entries after the single loop above by updating the records one at a time
            ' as single correctly atched.  Only one valid call record enlry for called detail with the same entension (plus labels).
            isSingleRowUpdate = False
            ' A DBNull called number throws here when it is converted to String.
            calledNumber = drCommonDetail(DetailRecord.Called_Number.ToString)
            ' Indexing by the enum without ToString reads by column position. This relies on
            ' UTC_Connect_DateTime being column 1 and UTC_Closed_DateTime being column 2 of the
            ' detail table.
            UTCConnectDateTime = drCommonDetail(DetailRecord.UTC_Connect_DateTime)
            UTCClosedDateTime = drCommonDetail(DetailRecord.UTC_Closed_DateTime)

            dtCallRecord = GetMatchingOperatorCalls(drCommonDetail)
            TTType = drCommonDetail(DetailRecord.Toll_Ticket_Type.ToString)
            ' With no matching call record, the ticket row's CallRecordGUID stays null, so the
            ' next run selects it again.
            If dtCallRecord Is Nothing OrElse dtCallRecord.Rows.Count = 0 Then
                isSingleRowUpdate = False
            ElseIf dtCallRecord.Rows.Count = 1 Then
                CallRecordGuid = UpdateSingleCallRecord(dtCallRecord.Rows(0), drCommonDetail, TTType, IfConfDetail)
                isSingleRowUpdate = True
            ElseIf dtCallRecord.Rows.Count > 1 Then
                For Each drCallRecord As DataRow In dtCallRecord.Rows
                    CallRecordGuid = UpdateSingleCallRecord(drCallRecord, drCommonDetail, TTType, IfConfDetail)
                Next
                isSingleRowUpdate = True
            End If
            If isSingleRowUpdate Then
                ' The call records are saved before the ticket tables are linked. If linking
                ' fails, the call records keep their billing, the ticket row stays unlinked, and
                ' it is matched again on the next run.
                DoUpdateWithoutDisplay(dtCallRecord, Nothing)
                If TTType = TollTicketType.Conference Then
                    IfConfDetail = drCommonDetail(DetailRecord.If_Conference_Is_Detail.ToString)
                    If IfConfDetail = IfConferenceIsDetail.Yes Then
                        confDetailGuid = GuidHelper.ObjectToGuid(drCommonDetail(DetailRecord.Record_To_Update_Guid.ToString))
                        UpdateConfCallTicketDetailStatus(CallRecordGuid, confDetailGuid)
                    End If
                End If
                ' This GUID is written only into the in-memory detail row; nothing here saves it.
                drCommonDetail(DetailRecord.Call_Record_GUID.ToString) = CallRecordGuid
                If TTType = TollTicketType.Conference Then
                    UpdateConferenceCallParticipantsAndConfDetail( _
                                                    drCommonDetail, CallRecordGuid, IfConfDetail)
                Else
                    'update the ToollTIcketDetail table too
                    UpdateSingleDetailTable(drCommonDetail, CallRecordGuid)
                End If
            End If
        Next
    End Sub
    Private Function FindMatchingCallRecordByDate(ByVal dtCallRecords As DataTable, _
                                                  ByVal tollTicketCallStartDate As DateTime, _
                                                  ByVal tollTicketEndDateTime As DateTime) As DataRow

        Dim objCallRecord As New Schema.CallRecord
        Dim secondsDiff As Long = 0
        Dim drBestMatch As DataRow = dtCallRecords.Rows(0)
        secondsDiff = Math.Abs(DateDiff(DateInterval.Second, drBestMatch(objCallRecord.Fn(Schema.CallRecord.Fields.UTCDateTime, False)), tollTicketCallStartDate, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1))
        For cnt As Integer = 1 To dtCallRecords.Rows.Count - 1
        Next
        Return drBestMatch
    End Function
    Private Function UpdateSingleCallRecord _
                        (ByRef callRecordRow As DataRow, _
                         ByVal drCommonDataRow As DataRow, _
                         ByVal ticketType As TollTicketType, _
                         ByVal isDetail As IfConferenceIsDetail) As Guid

        Dim objCallRecord As New Schema.CallRecord
        Dim telephoneNumber As String
        Dim CallRecordGuid As Guid = Guid.Empty
        Dim oMaint As New Maintenance
        Dim strOperText As String = oMaint.GetSystemSettingByName("Operator Assisted Call Text")
        'if the conversion is shortened, so is the source string--- had to re-defined the search criteria.
        strOperText = Left(strOperText, 15)
        ' The original operator station number must be read before TelephoneNumber is overwritten
        ' below, because the label lookup searches by that original number.
        telephoneNumber = callRecordRow(objCallRecord.Fn(Schema.CallRecord.Fields.Extension, False))
        CallRecordGuid = GuidHelper.ObjectToGuid(callRecordRow(objCallRecord.Fn(Schema.CallRecord.Fields.GUID, False)))

        ' These two also read the detail row by position: BACGUID is column 7 and OrgGUID is
        ' column 8. When a conference path left them DBNull, DBNull is copied onto the call
        ' record.
        callRecordRow(objCallRecord.Fn(Schema.CallRecord.Fields.BACGUID, False)) = drCommonDataRow(DetailRecord.BACGUID)
        callRecordRow(objCallRecord.Fn(Schema.CallRecord.Fields.OrgGUID, False)) = drCommonDataRow(DetailRecord.OrgGUID)
        ' The lookup also stores this call record GUID on the operator station row and saves it at
        ' once, before the caller saves the call record. When no operator station row matches the
        ' number, the label is an empty string and the telephone number is cleared. The result is
        ' cut to 16 characters.
        callRecordRow(objCallRecord.Fn(Schema.CallRecord.Fields.Extension, False)) = Left(UpdateTollTicketOperatorStationPhoneNumberWithCallRecordGUID(telephoneNumber, CallRecordGuid), 16)
        callRecordRow(objCallRecord.Fn(Schema.CallRecord.Fields.ConvertedUsing, False)) = strOperText

        callRecordRow(objCallRecord.Fn(Schema.CallRecord.Fields.Bill, False)) = True
        'Yes, there is a matching call record to update the call record GUID and Billing GUIDs
        'enough is known to do the call record update.
        Return CallRecordGuid
    End Function

    Private Function GetCallRecordRecord(ByVal drCommonDetail As DataRow) As DataTable
        Dim objCallRecord As New Schema.CallRecord
        Dim dtCallRecord0 As DataTable = Schema.Helpers.Utility.GetDataTableFromSchema(New Schema.CallRecord, False, False)
        Dim dtCallRecord As DataTable = Schema.Helpers.Utility.GetDataTableFromSchema(New Schema.CallRecord, False, False)
        Dim selectedCallRecords As New List(Of String)
        Dim listAllCallRecords As New List(Of DataTable)
        Dim isSingleMatch As Boolean = False

        Dim cnt As Integer = 6
        Dim cnt2 As Integer = 6
        Dim cntr As Integer = 0

        Do
            dtCallRecord0 = BuildTheNastySQLScriptToGetDataFromCallRecordTable(drCommonDetail, m_InitCallRecTimeSpan)
            dtCallRecord = dtCallRecord0.Clone
            If dtCallRecord0.Rows.Count = 1 Then
                dtCallRecord = dtCallRecord0
                isSingleMatch = True
            ElseIf dtCallRecord0.Rows.Count > 1 Then
                m_InitCallRecTimeSpan -= m_IncrementLess
                cnt2 -= 1
            ElseIf dtCallRecord0.Rows.Count = 0 Then
                m_InitCallRecTimeSpan += m_IncrementMore
                cnt -= 1
            End If
        Loop Until isSingleMatch Or cnt = 0 Or cnt2 = 0
        Return dtCallRecord
    End Function
    Private Function GetMatchingOperatorCalls(ByVal drcommonDetail As DataRow) As DataTable
        'Get all operator call toll-free number call records where call start + call connect - call end is within
        'CallTimeWindow of toll ticket start + close times.  Change call record toll-free number to labbeled number for
        'which the toll ticket is indexed.

        Dim objCR As New Schema.CallRecord
        Dim objTTOSPN As New Schema.TollTicketOpStationPhnNum
        Dim UTCTTOpen As Date = CDate(drcommonDetail(DetailRecord.UTC_Connect_DateTime))
        Dim UTCTTClose As Date = CDate(drcommonDetail(DetailRecord.UTC_Closed_DateTime))
        ' CallTimeWindow is in minutes. For example, a ticket opened at 10:00:00 and closed at
        ' 10:12:00 gives call start bounds of 09:55:00 to 10:17:00. Only the call record's
        ' UTCDateTime is tested, against both bounds.
        Dim UTCCallRecStartMin As Date = DateAdd(DateInterval.Minute, -CallTimeWindow, UTCTTOpen)  'window, back, for call start
        Dim UTCCallRecCloseMax As Date = DateAdd(DateInterval.Minute, CallTimeWindow, UTCTTClose)  'window, forward, for call close

        Dim OpNewTN As String = drcommonDetail(DetailRecord.Called_Number.ToString)
        Dim dsCallRecord As DataSet

        Dim DAOCmdBuilder As DAOHelper.DAOCommandBuilder
        Dim cmdHelper As DAOHelper = New DAOHelper(Nothing, Nothing, Nothing)
        DAOCmdBuilder = New DAOHelper.DAOCommandBuilder(cmdHelper)

        DAOCmdBuilder.AddRawSQLText(DAOHelper.SelectStar(objCR.DBFields))
        DAOCmdBuilder.AddRawSQLText(Utilities.ADOMod.FROM)
        DAOCmdBuilder.AddRawSQLText(objCR.TableName)
        DAOCmdBuilder.AddWhereClause()
        DAOCmdBuilder.AddRawSQLText(objCR.Fn(Schema.CallRecord.Fields.Extension, False))
        DAOCmdBuilder.AddRawSQLText(" IN (")
        DAOCmdBuilder.AddRawSQLText(Utilities.ADOMod.SELECT)
        DAOCmdBuilder.AddRawSQLText(objTTOSPN.Fn(Schema.TollTicketOpStationPhnNum.Fields.Phone_Number, False))
        DAOCmdBuilder.AddRawSQLText(Utilities.ADOMod.FROM)
        DAOCmdBuilder.AddRawSQLText(objTTOSPN.TableName)
        DAOCmdBuilder.AddRawSQLText(")")
        DAOCmdBuilder.AddAndClause()
        ' Chosen must equal the ticket's called number exactly, and TelephoneNumber must still be
        ' one of the operator station numbers. After UpdateSingleCallRecord replaces
        ' TelephoneNumber with a label, that call record matches again only if the label is itself
        ' listed as an operator station number.
        DAOCmdBuilder.AddSQLExpression(objCR.Fn(Schema.CallRecord.Fields.Called_Number, False), "=", OpNewTN, DbType.String)
        DAOCmdBuilder.AddAndClause()
        DAOCmdBuilder.AddRawSQLText("(")
        'insert the time comparison section that has been dynamically created in SQL bracketed with parentheses
        DAOCmdBuilder.AddSQLExpression(objCR.Fn(Schema.CallRecord.Fields.UTCDateTime, False), ">=", UTCCallRecStartMin, DbType.DateTime)
        DAOCmdBuilder.AddAndClause()
        DAOCmdBuilder.AddSQLExpression(objCR.Fn(Schema.CallRecord.Fields.UTCDateTime, False), "<=", UTCCallRecCloseMax, DbType.DateTime)
        DAOCmdBuilder.AddRawSQLText(")")
        Dim cmd As System.Data.Common.DbCommand = DAOCmdBuilder.BuildDbCommand(True)
        dsCallRecord = cmdHelper.DB.ExecuteDataSet(cmd)
        If dsCallRecord.Tables.Count > 0 Then
            dsCallRecord.Tables(0).TableName = objCR.TableName
            Return dsCallRecord.Tables(0)
        Else
            Return Nothing
        End If
    End Function
    Private Function BuildTheNastySQLScriptToGetDataFromCallRecordTable(ByVal drCommonDetail As DataRow, ByVal secInc As Integer) As DataTable
    End Function

#End Region

    ''' <summary>
    ''' Only the first association row is used. With none, the first VIP TCO's association is used
    ''' instead. With no VIP TCO, the ByRef values stay as passed in, so the caller's defaults
    ''' remain.
    ''' </summary>
    Private Sub GetAccountAndOrganizationGUIDs(ByRef BACGUID As Guid, ByRef OrgGUID As Guid, ByVal dtCNBA As DataTable)
        Dim objBAC As New Schema.ControlNumberBillingAssoc
        If dtCNBA.Rows.Count > 0 Then
            BACGUID = GuidHelper.ObjectToGuid(dtCNBA.Rows(0)(objBAC.Fn(Schema.ControlNumberBillingAssoc.Fields.BACGUID, False)))
            OrgGUID = GuidHelper.ObjectToGuid(dtCNBA.Rows(0)(objBAC.Fn(Schema.ControlNumberBillingAssoc.Fields.OrgGUID, False)))
        Else
            'Default to the VIP tco group. Make sure VIP group is correctly defined for this user.
            Dim oTCOMain As New TCOMain
            Dim dtVipTCO As DataTable = oTCOMain.GetVipTcoForAnotherClass

            If dtVipTCO.Rows.Count > 0 Then
                Dim objTCOMain As New Schema.TCOMain
                Dim tcoGuid As Guid = GuidHelper.ObjectToGuid(dtVipTCO.Rows(0)(objTCOMain.Fn(Schema.TCOMain.Fields.GUID, False)))
                Dim item As New Search.Item(objBAC.Fn(Schema.ControlNumberBillingAssoc.Fields.TCOGUID, False), "=", tcoGuid, DbType.Guid, "", Search.SimpleSqlFunctionType.None)
                dtCNBA = DoSelectWithoutDisplay(objBAC.TableName, item, True, Nothing, 0, "*", Nothing, False)

                If dtCNBA.Rows.Count > 0 Then
                    BACGUID = GuidHelper.ObjectToGuid(dtCNBA.Rows(0)(objBAC.Fn(Schema.ControlNumberBillingAssoc.Fields.BACGUID, False)))
                    OrgGUID = GuidHelper.ObjectToGuid(dtCNBA.Rows(0)(objBAC.Fn(Schema.ControlNumberBillingAssoc.Fields.OrgGUID, False)))
                Else
                    ' Nothing in this class catches this before
                    ' ProcessTollTickets_UpdateCallRecord, so it ends the run there and the
                    ' remaining tickets wait for the next run.
                    Throw New Exception("ERROR: The VIP TCO group is required to have an account and organization association.  " & _
                                        "Toll Ticket billing cannot continue until this association is made.  " & _
                                        "Go to the VIP TCO and make this association in cairs.net.")
                End If
            Else
                'We have an unassigned conference caller or a conference caller number whose TCOGUID is not associatd
                'with account and organization.  No billing possible for this caller.
            End If
        End If
    End Sub
#Region "Update Conference Call Call Record and Participants with Toll Ticket CallRecordGUID and Bill To Account"
    Private Function GetParticipantsNumberAndConnectTime(ByVal drConfTTDetail As DataRow) As DataTable
        Dim dtDetail As DataTable = CreateEmptyDetailTable()
        Dim drDetail As DataRow
        Dim dtMAtchParts As New DataTable
        Dim objConfParts As New Schema.ConferenceCallParticipantAssignment
        Dim objConfCallPart As New Schema.ConferenceParticipantMaster
        Dim objConfTT As New Schema.ConferenceCallTicketDetail
        Dim objTCO As New Schema.ControlNumbersAssigned
        Dim objBAC As New Schema.ControlNumberBillingAssoc
        Dim confCallGUID As Guid = GuidHelper.ObjectToGuid(drConfTTDetail(objConfTT.Fn(Schema.ConferenceCallTicketDetail.Fields.GUID, False)))
        Dim phoneNumber As String = IsItDBNull.GetString(drConfTTDetail(objConfTT.Fn(Schema.ConferenceCallTicketDetail.Fields.OperatorStationNumber, False)), False)
        Dim detailUTCConnect As Date = IsItDBNull.GetDate(drConfTTDetail(objConfTT.Fn(Schema.ConferenceCallTicketDetail.Fields.UTC_Connection_To_Requestor_Made_TimeStamp, False)))
        Dim strConnectTimeCnfPart As String = objConfParts.Fn(Schema.ConferenceCallParticipantAssignment.Fields.UTC_Connect_Date_Time, False)
        Dim strCalledNumberCnfPart As String = objConfCallPart.Fn(Schema.ConferenceParticipantMaster.Fields.Phone_Number, False)
        Dim strConfDetailGUIDPart As String = objConfParts.Fn(Schema.ConferenceCallParticipantAssignment.Fields.GUID, False)
        Dim firstPartDate As Boolean = False
        ' When the detail's connect time comes back equal to Nothing, the requestor's connect time
        ' is taken from the participants below instead.
        If detailUTCConnect = Nothing Then
            firstPartDate = True
        End If

        dtMAtchParts = GetPartNumberConnectTime_SQLScript(drConfTTDetail)
        Dim closeDateTime As DateTime = Nothing
        ' With no open participants, the conference detail row itself is not matched in this run
        ' either.
        If dtMAtchParts.Rows.Count = 0 Then Return Nothing

        For Each ixDr As DataRow In dtMAtchParts.Rows
            Dim TTDetailGUID As Guid = GuidHelper.ObjectToGuid(ixDr(objConfParts.Fn(Schema.ConferenceCallParticipantAssignment.Fields.Conference_Call_Detail_GUID, False)))
            'This section for those conference customers who call in to the detail toll ticket number and who were
            'the requestor in the main toll ticket.  
            'RULE:  If the operator has to put the requestor on hold for a second or third call to add a participant, then charge the
            '       organization for the entire time.  However, if the operator is able to add another caller in the same time
            '       as other parties, don't charge for these because it is free, or they have already paid for this extension. 
            With objConfTT
                Dim item As New Search.Item(.Fn(Schema.ConferenceCallTicketDetail.Fields.GUID, False), "=", TTDetailGUID, DbType.Guid, "", Search.SimpleSqlFunctionType.None)
                Dim dtDetailTT As DataTable = DoSelectWithoutDisplay(.TableName, item, True, Nothing, 0, "*", Nothing, False)
                Dim MainGUID As Guid = GuidHelper.ObjectToGuid(dtDetailTT.Rows(0)(.Fn(Schema.ConferenceCallTicketDetail.Fields.TTMainGUID, False)))
                Dim closeDateTime0 As DateTime = GetClosingTimeFromTTMain(MainGUID)
                ' GetClosingTimeFromTTMain already returns a UTC value, so this second conversion
                ' leaves it unchanged.
                closeDateTime = closeDateTime0.ToUniversalTime
                Dim TCOGUID As Guid
                Dim BACOrgGUID As Guid
                Dim OrgGUIDTT As Guid
                With objTCO
                    item = New Search.Item(.Fn(Schema.ControlNumbersAssigned.Fields.TTMainGUID, False), "=", MainGUID, DbType.Guid, "", Search.SimpleSqlFunctionType.None)
                    Dim dtITCO As DataTable = DoSelectWithoutDisplay(.TableName, item, True, Nothing, 0, "*", Nothing, False)
                    TCOGUID = GuidHelper.ObjectToGuid(dtITCO.Rows(0)(.Fn(Schema.ControlNumbersAssigned.Fields.TCOGUID, False)))
                End With
                With objBAC
                    item = New Search.Item(.Fn(Schema.ControlNumberBillingAssoc.Fields.TCOGUID, False), "=", TCOGUID, DbType.Guid, "", Search.SimpleSqlFunctionType.None)
                    Dim dtBAC As DataTable = DoSelectWithoutDisplay(.TableName, item, True, Nothing, 0, "*", Nothing, False)
                    BACOrgGUID = Guid.Empty
                    OrgGUIDTT = Guid.Empty
                    GetAccountAndOrganizationGUIDs(BACOrgGUID, OrgGUIDTT, dtBAC)
                End With

                drDetail = dtDetail.NewRow
                ' The query is filtered on this conference detail, so every participant resolves
                ' to the same main ticket, control number and account as the detail row added at
                ' the end.
                drDetail(DetailRecord.Called_Number.ToString) = ixDr(strCalledNumberCnfPart)
                drDetail(DetailRecord.UTC_Connect_DateTime.ToString) = ixDr(strConnectTimeCnfPart)
                drDetail(DetailRecord.UTC_Closed_DateTime.ToString) = closeDateTime
                WriteLogMessage("Common data record: " & ixDr(strCalledNumberCnfPart).ToString & _
                                " Open: " & ixDr(strConnectTimeCnfPart).ToString & _
                                " Close: " & closeDateTime.ToString, "GetParticipantsNumberandConnectTime", "Toll Tickets")

                drDetail(DetailRecord.Record_To_Update_Guid.ToString) = ixDr(strConfDetailGUIDPart)
                drDetail(DetailRecord.Toll_Ticket_Type.ToString) = TollTicketType.Conference
                drDetail(DetailRecord.If_Conference_Is_Detail.ToString) = IfConferenceIsDetail.No
                drDetail(DetailRecord.TollTicketMainGUID.ToString) = MainGUID
                drDetail(DetailRecord.TCOGUID.ToString) = TCOGUID
                If BACOrgGUID <> Guid.Empty AndAlso BACOrgGUID <> Guid.Empty Then drDetail(DetailRecord.BACGUID.ToString) = BACOrgGUID
                If OrgGUIDTT <> Guid.Empty AndAlso OrgGUIDTT <> Guid.Empty Then drDetail(DetailRecord.OrgGUID.ToString) = OrgGUIDTT
                dtDetail.Rows.Add(drDetail)
                'We do not set a date beyond which to exclude firt participants.
                If firstPartDate Then
                    ' The first participant seeds the value, and later ones replace it only if
                    ' they opened later, so the result is the latest open time.
                    If detailUTCConnect = Nothing Then
                        detailUTCConnect = ixDr(strConnectTimeCnfPart)
                    Else
                        If CDate(ixDr(strConnectTimeCnfPart)) > detailUTCConnect Then
                            detailUTCConnect = ixDr(strConnectTimeCnfPart)
                        End If
                    End If
                End If
            End With
        Next
        'Expand the required bill time by the additional necessary time to complete billing seamlessly
        If firstPartDate Then
            ' Example: participants who opened at 14:00:10 and 14:02:30 give a requestor connect
            ' time of 14:03:15, which is the latest open time plus 45 seconds.
            detailUTCConnect += New TimeSpan(0, 0, m_addToLastConnectedForRequestorConnectTime)
        End If


        ' The conference detail row is added after all participant rows, so its participants are
        ' matched and linked first.
        drDetail = dtDetail.NewRow
        drDetail(DetailRecord.Called_Number.ToString) = phoneNumber
        drDetail(DetailRecord.UTC_Connect_DateTime.ToString) = detailUTCConnect
        ' The requestor row reuses the close time of the last participant handled in the loop
        ' above.
        drDetail(DetailRecord.UTC_Closed_DateTime.ToString) = closeDateTime
        drDetail(DetailRecord.Record_To_Update_Guid.ToString) = confCallGUID
        drDetail(DetailRecord.Toll_Ticket_Type.ToString) = TollTicketType.Conference
        drDetail(DetailRecord.If_Conference_Is_Detail.ToString) = IfConferenceIsDetail.Yes
        Dim MainGUID0 As Guid = GuidHelper.ObjectToGuid(drConfTTDetail(objConfTT.Fn(Schema.ConferenceCallTicketDetail.Fields.TTMainGUID, False)))
        'require the conference call organizer to pay.
        Dim TCOGUID0 As Guid
        With objTCO
            Dim item = New Search.Item(.Fn(Schema.ControlNumbersAssigned.Fields.TTMainGUID, False), "=", MainGUID0, DbType.Guid, "", Search.SimpleSqlFunctionType.None)
            Dim dtITCO As DataTable = DoSelectWithoutDisplay(.TableName, item, True, Nothing, 0, "*", Nothing, False)
            TCOGUID0 = GuidHelper.ObjectToGuid(dtITCO.Rows(0)(.Fn(Schema.ControlNumbersAssigned.Fields.TCOGUID, False)))
        End With
        Dim BACOrgGUID0 As Guid
        Dim OrgGUIDTT0 As Guid
        With objBAC
            Dim item = New Search.Item(.Fn(Schema.ControlNumberBillingAssoc.Fields.TCOGUID, False), "=", TCOGUID0, DbType.Guid, "", Search.SimpleSqlFunctionType.None)
            Dim dtBAC As DataTable = DoSelectWithoutDisplay(.TableName, item, True, Nothing, 0, "*", Nothing, False)
            BACOrgGUID0 = Nothing
            OrgGUIDTT0 = Nothing
            GetAccountAndOrganizationGUIDs(BACOrgGUID0, OrgGUIDTT0, dtBAC)

        End With
        drDetail(DetailRecord.TollTicketMainGUID.ToString) = MainGUID0
        drDetail(DetailRecord.TCOGUID.ToString) = TCOGUID0
        If BACOrgGUID0 <> Guid.Empty AndAlso BACOrgGUID0 <> Guid.Empty Then drDetail(DetailRecord.BACGUID.ToString) = BACOrgGUID0
        If OrgGUIDTT0 <> Guid.Empty AndAlso OrgGUIDTT0 <> Guid.Empty Then drDetail(DetailRecord.OrgGUID.ToString) = OrgGUIDTT0
        dtDetail.Rows.Add(drDetail)
        'end of build dtDetail table with a row for each caller number/connect time of conf
        Return dtDetail
    End Function
    Private Function GetPartNumberConnectTime_SQLScript(Optional ByVal drConfTTDetail As DataRow = Nothing) As DataTable

        Dim objCallPartAssn As New Schema.ConferenceCallParticipantAssignment
        Dim objConfCallPart As New Schema.ConferenceParticipantMaster
        Dim objConfTT As New Schema.ConferenceCallTicketDetail
        Dim confCallGUID As Guid
        Dim ansDS As DataSet
        Dim cmdHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim DAOCmdBuilder As New DAOHelper.DAOCommandBuilder(cmdHelper)
        If drConfTTDetail IsNot Nothing Then confCallGUID = GuidHelper.ObjectToGuid(drConfTTDetail(objConfTT.Fn(Schema.ConferenceCallTicketDetail.Fields.GUID, False)))
        DAOCmdBuilder.AddRawSQLText(Utilities.ADOMod.SELECT)
        DAOCmdBuilder.AddRawSQLText(objCallPartAssn.Fn(Schema.ConferenceCallParticipantAssignment.Fields.UTC_Connect_Date_Time, True))
        DAOCmdBuilder.AddCommaToSQLText()
        DAOCmdBuilder.AddRawSQLText(objConfCallPart.Fn(Schema.ConferenceParticipantMaster.Fields.Phone_Number, True))
        DAOCmdBuilder.AddCommaToSQLText()
        DAOCmdBuilder.AddRawSQLText(objCallPartAssn.Fn(Schema.ConferenceCallParticipantAssignment.Fields.GUID, True))
        DAOCmdBuilder.AddCommaToSQLText()
        DAOCmdBuilder.AddRawSQLText(objCallPartAssn.Fn(Schema.ConferenceCallParticipantAssignment.Fields.Conference_Call_Detail_GUID, True))
        DAOCmdBuilder.AddRawSQLText(Utilities.ADOMod.FROM)
        DAOCmdBuilder.AddRawSQLText(Utilities.ADOMod.SQLInnerJoin _
                                    (objCallPartAssn.TableName, objCallPartAssn.Fn(Schema.ConferenceCallParticipantAssignment.Fields.ParticipantGUID, False), _
                                     objConfCallPart.TableName, objConfCallPart.Fn(Schema.ConferenceParticipantMaster.Fields.GUID, False), True, Nothing, False))

        DAOCmdBuilder.AddWhereClause()
        If drConfTTDetail IsNot Nothing Then
            DAOCmdBuilder.AddSQLExpression _
                (objCallPartAssn.Fn(Schema.ConferenceCallParticipantAssignment.Fields.Conference_Call_Detail_GUID, False), _
                 "=", confCallGUID, DbType.Guid)
            DAOCmdBuilder.AddAndClause()
        End If
        ' A participant qualifies only while EndForBoth is False, CallRecordGUID is null and
        ' UTC_Connect_Date_Time is set. Once linked, it drops out of later runs.
        DAOCmdBuilder.AddSQLExpression _
            (objCallPartAssn.Fn(Schema.ConferenceCallParticipantAssignment.Fields.EndForBoth, False), _
             "=", False, DbType.Boolean)  'if this participant left, this equality false will be false.
        DAOCmdBuilder.AddAndClause()
        DAOCmdBuilder.AddSQLExpression _
            (objCallPartAssn.Fn(Schema.ConferenceCallParticipantAssignment.Fields.CallRecordGUID, False), _
             " IS ", DBNull.Value, DbType.Guid)
        'This catches participants without a call record - some calls may be salvaged.
        DAOCmdBuilder.AddAndClause()
        ' This condition guarantees that the open-time values read by the callers are never
        ' DBNull.
        DAOCmdBuilder.AddSQLExpression _
                    (objCallPartAssn.Fn(Schema.ConferenceCallParticipantAssignment.Fields.UTC_Connect_Date_Time, False), _
                     " IS NOT ", DBNull.Value, DbType.Guid)
        Dim cmd As System.Data.Common.DbCommand = DAOCmdBuilder.BuildDbCommand(True)
        ansDS = cmdHelper.DB.ExecuteDataSet(cmd)
        ' Tables(0) throws if the command returns no result set.
        Return ansDS.Tables(0)
    End Function
    'End of Call Records plus ConfParticipantParent as well as call record plus conf call parent.

    Private Sub UpdateConferenceCallParticipantsAndConfDetail(ByRef drToUpdate As DataRow, _
                                                    ByVal CallRecordGUID As Guid, _
                                                    ByVal IsDetail As IfConferenceIsDetail)

        Dim objConfPart As New Schema.ConferenceCallParticipantAssignment
        Dim objConfDetail As New Schema.ConferenceCallTicketDetail
        Dim ConfPartCallTT_PKID As Guid = GuidHelper.ObjectToGuid(drToUpdate(DetailRecord.Record_To_Update_Guid.ToString))
        ' No updates a participant assignment row and Yes updates the conference detail row.
        ' NotConference rows change nothing here.
        If IsDetail = IfConferenceIsDetail.No Then
            'process conference call ticket assignment participant
            If ConfPartCallTT_PKID <> Guid.Empty Then
                With objConfPart
                    Dim item = New Search.Item(.Fn(Schema.ConferenceCallParticipantAssignment.Fields.GUID, False), "=", ConfPartCallTT_PKID, DbType.Guid, "", Search.SimpleSqlFunctionType.None)
                    Dim dtPart As DataTable = DoSelectWithoutDisplay(.TableName, item, True, Nothing, 0, "*", Nothing, False)
                    ' Rows(0) throws when the assignment row no longer exists.
                    dtPart.Rows(0)(.Fn(Schema.ConferenceCallParticipantAssignment.Fields.CallRecordGUID, False)) = CallRecordGUID
                    DoUpdateWithoutDisplay(dtPart, Nothing)
                End With
            End If
        ElseIf IsDetail = IfConferenceIsDetail.Yes Then
            'process conference call ticket detail
            If ConfPartCallTT_PKID <> Guid.Empty Then
                With objConfDetail
                    Dim item = New Search.Item(.Fn(Schema.ConferenceCallTicketDetail.Fields.GUID, False), "=", ConfPartCallTT_PKID, DbType.Guid, "", Search.SimpleSqlFunctionType.None)
                    Dim dtUpdate As DataTable = DoSelectWithoutDisplay(.TableName, item, True, Nothing, 0, "*", Nothing, False)
                    dtUpdate.Rows(0)(.Fn(Schema.ConferenceCallTicketDetail.Fields.CallRecordGUIDForRequestor, False)) = CallRecordGUID
                    DoUpdateWithoutDisplay(dtUpdate, Nothing)
                End With
            End If
        End If

    End Sub
    Private Sub UpdateConfCallTicketDetailStatus(ByVal dtCommonDetail As DataTable, ByVal confDetailGuid As Guid)
        Dim objTTConf As New Schema.ConferenceCallTicketDetail
        Dim CRUpdateStatus As DTO.Table.TollTicketsCallRecordsUpdate.CallRecordUpdatedStatus = DTO.Table.TollTicketsCallRecordsUpdate.CallRecordUpdatedStatus.Waiting
        Dim foundAllCallRecords As Boolean = True
        Dim foundFirstCallRecord As Boolean = False
        'If not all participants of a conference call are found, then at least mark any toll tickets
        'with participants found and processed as partially processed.
        For Each ixDr As DataRow In dtCommonDetail.Rows
            Dim participantCallRecordGUID As Guid = GuidHelper.ObjectToGuid(ixDr(DetailRecord.Call_Record_GUID.ToString))
            If participantCallRecordGUID = Guid.Empty Then
                foundAllCallRecords = False
            Else
                foundFirstCallRecord = True
            End If
        Next

        If foundAllCallRecords Then
            'all conf call participants and conf detail processed into call record
            CRUpdateStatus = DTO.Table.TollTicketsCallRecordsUpdate.CallRecordUpdatedStatus.Complete
        ElseIf foundFirstCallRecord Then
            CRUpdateStatus = DTO.Table.TollTicketsCallRecordsUpdate.CallRecordUpdatedStatus.Incomplete
        End If
        Dim item As New Search.Item(objTTConf.Fn(Schema.ConferenceCallTicketDetail.Fields.GUID, False), "=", confDetailGuid, DbType.Guid, "", Search.SimpleSqlFunctionType.None)
        Dim dt As DataTable = DoSelectWithoutDisplay(objTTConf.TableName, item, True, Nothing, 0, "*", Nothing, False)
        If dt.Rows.Count > 0 Then
            dt.Rows(0)(objTTConf.Fn(Schema.ConferenceCallTicketDetail.Fields.Participants_Call_Record_Status, False)) = CRUpdateStatus
            DoUpdateWithoutDisplay(dt, Nothing)
        End If
    End Sub
    Private Sub UpdateConfCallTicketDetailStatus(ByVal callRecordGuid As Guid, ByVal confDetailGuid As Guid)
        Dim objTTConf As New Schema.ConferenceCallTicketDetail
        Dim CRUpdateStatus As DTO.Table.TollTicketsCallRecordsUpdate.CallRecordUpdatedStatus = DTO.Table.TollTicketsCallRecordsUpdate.CallRecordUpdatedStatus.Waiting

        If callRecordGuid = Guid.Empty Then
            CRUpdateStatus = DTO.Table.TollTicketsCallRecordsUpdate.CallRecordUpdatedStatus.Complete
        Else
            CRUpdateStatus = DTO.Table.TollTicketsCallRecordsUpdate.CallRecordUpdatedStatus.Incomplete
        End If
        Dim item As New Search.Item(objTTConf.Fn(Schema.ConferenceCallTicketDetail.Fields.GUID, False), "=", confDetailGuid, DbType.Guid, "", Search.SimpleSqlFunctionType.None)
        Dim dt As DataTable = DoSelectWithoutDisplay(objTTConf.TableName, item, True, Nothing, 0, "*", Nothing, False)
        If dt.Rows.Count > 0 Then
            dt.Rows(0)(objTTConf.Fn(Schema.ConferenceCallTicketDetail.Fields.Participants_Call_Record_Status, False)) = CRUpdateStatus
            DoUpdateWithoutDisplay(dt, Nothing)
        End If
    End Sub
    Private Sub UpdateSingleDetailTable(ByRef drToUpdate As DataRow, _
                                        ByVal CallRecordGUID As Guid)

        Dim objTTDetail As New Schema.TollTicketDetail
        Dim TTDetailGUID As Guid = GuidHelper.ObjectToGuid(drToUpdate(DetailRecord.Record_To_Update_Guid.ToString))
        Dim item As New Search.Item(objTTDetail.Fn(Schema.TollTicketDetail.Fields.GUID, False), "=", TTDetailGUID, DbType.Guid, "", Search.SimpleSqlFunctionType.None)
        Dim dtTTDetail As DataTable = DoSelectWithoutDisplay(objTTDetail.TableName, item, True, Nothing, 0, "*", Nothing, False)
        ' A detail row that no longer exists is skipped without error.
        If dtTTDetail.Rows.Count > 0 Then
            dtTTDetail.Rows(0)(objTTDetail.Fn(Schema.TollTicketDetail.Fields.CallRecordGUID, False)) = CallRecordGUID
            DoUpdateWithoutDisplay(dtTTDetail, Nothing)
        End If
    End Sub
#End Region


    Private Function UpdateTollTicketOperatorStationPhoneNumberWithCallRecordGUID(ByVal Extension As String, ByVal CallRecordGUID As Guid) As String
        Dim objTTOpStationPhnNumber As New Schema.TollTicketOpStationPhnNum
        Dim item As New Search.Item(objTTOpStationPhnNumber.Fn(Schema.TollTicketOpStationPhnNum.Fields.Phone_Number, False), "=", Extension, DbType.String, "", Search.SimpleSqlFunctionType.None)
        Dim dtCallRecord As DataTable = DoSelectWithoutDisplay(objTTOpStationPhnNumber.TableName, item, True, Nothing, 0, "*", Nothing, False)
        If dtCallRecord.Rows.Count > 0 Then
            ' Each newly matched call record overwrites this column, so the row holds only the
            ' latest one.
            dtCallRecord.Rows(0)(objTTOpStationPhnNumber.Fn(Schema.TollTicketOpStationPhnNum.Fields.CallRecordGUID, False)) = CallRecordGUID
            DoUpdateWithoutDisplay(dtCallRecord, Nothing)
            ' A DBNull LabelNumber cannot be converted to String and throws.
            Return dtCallRecord.Rows(0)(objTTOpStationPhnNumber.Fn(Schema.TollTicketOpStationPhnNum.Fields.Station, False))
        Else
            Return String.Empty
        End If
    End Function


#Region "Toll Tickets Utility Functions"
    Private Function GetDatatableWithOnlyCompletedTollTickets(ByVal dtDetail As DataTable) As DataTable
        Dim objDetail As New Schema.TollTicketDetail
        Dim objMain As New Schema.TollTicketMain
        Dim dtCallTicketMain As DataTable
        Dim dtReturn As DataTable = dtDetail.Clone
        Dim mainGuid As Guid = Guid.Empty
        Dim tollTicketstatus As DTO.Table.TollTicketMain.Status
        Dim item As Search.Item

        For Each drDetail As DataRow In dtDetail.Rows
            mainGuid = GuidHelper.ObjectToGuid(drDetail(objDetail.Fn(Schema.TollTicketDetail.Fields.TTMainGUID, False)))
            item = New Search.Item(objMain.Fn(Schema.TollTicketMain.Fields.GUID, False), "=", mainGuid, DbType.Guid, "", Search.SimpleSqlFunctionType.None)
            dtCallTicketMain = DoSelectWithoutDisplay(objMain.TableName, item, True, Nothing, 0, "*", Nothing, False)
            ' Rows whose main ticket is missing or not Completed are dropped. Copying ItemArray
            ' into the clone keeps the caller's column layout.
            If dtCallTicketMain.Rows.Count > 0 Then
                tollTicketstatus = dtCallTicketMain.Rows(0)(objMain.Fn(Schema.TollTicketMain.Fields.Ticket_Status, False))
                If tollTicketstatus = DTO.Table.TollTicketMain.Status.Complete Then
                    dtReturn.Rows.Add(drDetail.ItemArray)
                End If
            End If
        Next
        Return dtReturn
    End Function
#End Region

    Private m_logger As ServiceLogHelper
    Private Sub WriteLogMessage(ByVal message As String, ByVal methodName As String, ByVal additionalInfo As String)
        ' The logger is created lazily because m_ModelState is set only when processing starts.
        If m_logger Is Nothing Then
            m_logger = New ServiceLogHelper(m_ModelState, 0, True)
            m_logger.MessagePrefix = "Toll Tickets - "
        End If
        ' Nothing is written unless the logger's level is Debug.
        If m_logger.NotificationLevel = DTO.Table.ServiceManagerLogging.NotificationLevel.Diagnostic Then
            m_logger.UpdateFailureMessage(New Exception(message), methodName, additionalInfo)
            m_logger.UpdateMessage(message, DTO.Table.ServiceManagerLogging.NotificationLevel.Diagnostic)
        End If
    End Sub
End Class
