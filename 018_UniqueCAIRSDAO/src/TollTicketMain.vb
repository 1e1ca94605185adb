' Data access for toll ticket main records, built on DAOBase, which does the generic list, select,
' insert, update and delete work while this class adds toll-specific steps around it. List
' requests gain a reminder list and a reminder count, and summary lists are grouped by calendar
' day instead of exact date-time. Delete cascades through the detail record for the ticket's type,
' conference participant assignments and control number assignments before the main row is
' removed. Select and insert-begin format the opening and closing columns as date-and-time, and
' select also publishes the ticket's control number and TCO group through the model state's
' HashTable.
Option Strict On
Option Explicit On

Imports System
Imports System.Data
Imports System.Data.Common
Imports System.Data.OleDb

Imports Unique.CoreBase
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities.ConvHelper
Imports Unique.Utilities.GuidHelper
Imports Unique.Utilities.Search
Imports Unique.CoreBase.ActionBase
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Helpers
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.DAOCore


Public Class TollTicketMain
    Inherits DAOBase

    ''' <summary>
    ''' Shared across instances and replaced by Settings on every construction; the list methods
    ''' read its display definitions, so they see the action class created by the latest
    ''' constructor.
    ''' </summary>
    Private Shared m_actionClass As Actions.TollTicketMain

#Region "Base Definitions"

    ''' <summary>
    ''' Settings is evaluated as the argument to the base constructor, so m_actionClass is assigned
    ''' before any DAOBase code runs.
    ''' </summary>
    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper

        m_actionClass = New Actions.TollTicketMain

        Dim DAOBaseHelper As New DAOBaseHelper(m_actionClass, "Handles Toll Ticket Main Database processes")
        DAOBaseHelper.SourceSchema = New Schema.TollTicketMain
        ' Lists default to sorting on the closing date-time.
        DAOBaseHelper.PrimarySortField = Schema.TollTicketMain.Fields.Closing_Date_Time.ToString
        DAOBaseHelper.Displays.InsertUpdate = "TollTicketMain.InsertUpdate"
        DAOBaseHelper.Displays.ListClass = m_actionClass.DisplayList
        DAOBaseHelper.UpdateActionAllowsAllChanges = True

        Return DAOBaseHelper

    End Function

#End Region

#Region "List"

    ''' <summary>
    ''' Dispatches the two reminder action keys handled here; any other key falls through to DAOBase
    ''' unchanged.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(p_modelState As ModelState)

        Select Case p_modelState.ActionKey

            Case "TollTicketMain.LIST.CountReminders"
                Do_CountReminders(p_modelState)

            Case "TollTicketMain.LIST.Reminder"
                DoListReminder(p_modelState)

            Case Else

                MyBase.ManageCustomActionKey(p_modelState)

        End Select

    End Sub

    ''' <summary>
    ''' Runs the normal list with the reminder display, then formats its opening and closing
    ''' columns; DoList must run first because it leaves the DataSet in the HashTable that is read
    ''' next.
    ''' </summary>
    Private Sub DoListReminder(p_modelState As ModelState)

        DoList(p_modelState, m_actionClass.DisplayListReminder, True)

        Dim ds As DataSet = DirectCast(p_modelState.HashTable("DataSet"), DataSet)
        ' Column names come from the reminder display's own schema, so they match the columns that
        ' display actually returned.
        Dim startDateColumnName As String = m_actionClass.DisplayListReminder.SchemaRef.Fn(Schema.View.TollTicketsActiveAndReminder.Fields.Opening_Date_Time)
        Dim endDateColumnname As String = m_actionClass.DisplayListReminder.SchemaRef.Fn(Schema.View.TollTicketsActiveAndReminder.Fields.Closing_Date_time)
        Common.Display.Properties.SetColumnToDateAndTime(startDateColumnName, ds.Tables(0))
        Common.Display.Properties.SetColumnToDateAndTime(endDateColumnname, ds.Tables(0))

    End Sub

    ''' <summary>
    ''' Adds a not-null filter when grouping by opening date, lets DAOBase build the summary, then
    ''' attaches drop-downs when the result includes the canceled or status columns.
    ''' </summary>
    Protected Overrides Sub DoSummaryList(p_modelState As ModelState)

        Dim schToll As New Schema.TollTicketMain
        Dim groupByField As String
        Dim openDateField = schToll.Fn(Schema.TollTicketMain.Fields.Opening_Date_Time, False)

        If p_modelState.HashTable.Contains("Summary_GroupByField") Then

            groupByField = p_modelState.HashTable("Summary_GroupByField").ToString
            ' Only grouping on the opening date gets the filter, so rows without an opening date
            ' do not form a group of their own.
            If groupByField = openDateField Then

                Dim grpGeneral As New Group(Search.SearchOperator.[AND])
                Dim itm1 As New Item(openDateField, " IS NOT ", System.DBNull.Value, DbType.String)
                grpGeneral.AddItemToSearch(itm1)

                ' Placed in the HashTable before MyBase.DoSummaryList runs, since that call is
                ' what reads the search group.
                p_modelState.HashTable("SearchController_SearchGroup") = grpGeneral

            End If

        End If

        MyBase.DoSummaryList(p_modelState)

        Dim dsResults As DataSet = DirectCast(p_modelState.HashTable("DataSet"), DataSet)
        ' With no DataSet or no rows there are no columns to decorate, so the method stops here.
        If IsDatasetWithRows(dsResults) = False Then Exit Sub

        Dim tbl As DataTable = dsResults.Tables(0)

        ' The two checks make the same BuildDropDown call; when both columns are present,
        ' drop-downs are built twice on the same table.
        If tbl.Columns.Contains(schToll.Fn(Schema.TollTicketMain.Fields.CanceledCheckBox, False)) Then
            Dim dd As New DropDowns(dsResults, tbl, m_UserPrivs, p_modelState)
            dd.BuildDropDown(String.Empty, schToll, Nothing, Nothing, p_modelState, Nothing, False)
        End If

        If tbl.Columns.Contains(schToll.Fn(Schema.TollTicketMain.Fields.Ticket_Status, False)) Then
            Dim dd As New DropDowns(dsResults, tbl, m_UserPrivs, p_modelState)
            dd.BuildDropDown(String.Empty, schToll, Nothing, Nothing, p_modelState, Nothing, False)
        End If

    End Sub

    ''' <summary>
    ''' Takes the GROUP BY text from DAOBase and wraps both date-time fields in a date-only
    ''' expression, so a summary counts per day rather than per distinct timestamp.
    ''' </summary>
    Protected Overrides Function DoSummaryList_GroupByFields(p_modelState As ModelState, displayKey As String) As String

        Dim results = MyBase.DoSummaryList_GroupByFields(p_modelState, displayKey)

        Dim schToll As New Schema.TollTicketMain
        Dim fieldStartDateTime As String = schToll.Fn(Schema.TollTicketMain.Fields.Opening_Date_Time, False)
        Dim fieldEndDateTime As String = schToll.Fn(Schema.TollTicketMain.Fields.Closing_Date_Time, False)

        ' The plain field is replaced first, then the summary alias is swapped for the date of the
        ' underlying field, so the alias ends up grouped on the real column's date.
        ReplaceDateTimeFieldWithDateForGroupBy(results, fieldStartDateTime)
        ReplaceDateTimeFieldWithDateForGroupBy(results, schToll.FnSummaryOpenDate, fieldStartDateTime)

        ReplaceDateTimeFieldWithDateForGroupBy(results, fieldEndDateTime)
        ReplaceDateTimeFieldWithDateForGroupBy(results, schToll.FnSummaryCloseDate, fieldEndDateTime)

        Return results

    End Function

    ''' <summary>
    ''' Rewrites groupByString in place, replacing every occurrence of fnFind with
    ''' ReturnDateWithoutTime applied to fnReplace, or to fnFind itself when fnReplace is Nothing or
    ''' empty. When fnFind is absent, the string is left unchanged.
    ''' </summary>
    Private Sub ReplaceDateTimeFieldWithDateForGroupBy(ByRef groupByString As String, fnFind As String, Optional fnReplace As String = Nothing)

        If groupByString.Contains(fnFind) Then
            If String.IsNullOrEmpty(fnReplace) Then fnReplace = fnFind
            Dim fnReplaceWithDate As String = Root.DAOCore.DAOSqlFunction.ReturnDateWithoutTime(fnReplace)
            groupByString = Replace(groupByString, fnFind, fnReplaceWithDate)
        End If

    End Sub

    ''' <summary>
    ''' Looks for the date-only expression built from the enum name and appends an AS alias with
    ''' that name, so the select column keeps the field's name after grouping has wrapped it in a
    ''' date function. The check uses the bare enum name, not a schema-qualified Fn name.
    ''' </summary>
    Private Sub AddAsClauseToDateTimeFieldsInGroupByAsNeeded(ByRef groupByFields As String, whichField As Schema.TollTicketMain.Fields)

        Dim fnField = whichField.ToString
        If groupByFields.Contains(fnField) Then
            Dim fnDateFunct As String = Root.DAOCore.DAOSqlFunction.ReturnDateWithoutTime(fnField)
            groupByFields = Replace(groupByFields, fnDateFunct, fnDateFunct & " AS " & fnField)
        End If

    End Sub

    ''' <summary>
    ''' Aliases both date-time fields before DAOBase builds the select list, keeping the select
    ''' clause consistent with the grouping rewritten in DoSummaryList_GroupByFields.
    ''' </summary>
    Protected Overrides Function DoSummaryList_SelectClauseOverrideFields(p_modelState As ModelState, groupByFields As String, displayKey As String) As String

        AddAsClauseToDateTimeFieldsInGroupByAsNeeded(groupByFields, Schema.TollTicketMain.Fields.Closing_Date_Time)
        AddAsClauseToDateTimeFieldsInGroupByAsNeeded(groupByFields, Schema.TollTicketMain.Fields.Opening_Date_Time)
        Return MyBase.DoSummaryList_SelectClauseOverrideFields(p_modelState, groupByFields, displayKey)

    End Function

    ''' <summary>
    ''' Counts conference call detail rows that are due within the standard reminder window and,
    ''' when a client code group is available, also match the user's client codes. The count goes
    ''' into HashTable("ReturnValue"), which is 0 when the scalar cannot be read as an integer.
    ''' </summary>
    Private Sub Do_CountReminders(p_modelState As ModelState)

        Dim schNotif As New Schema.ConferenceCallTicketDetail
        Dim grpNotif As New Group(Search.SearchOperator.[AND])
        grpNotif.AddGroupToSearch(DoMyTollTicket_GetStandardSearch(schNotif))

        Dim grpClientCode As Group = DoList_GetClientCodeSearchGroup(p_modelState)
        If grpClientCode IsNot Nothing Then grpNotif.AddGroupToSearch(grpClientCode)

        Using helper As DAOHelper = New DAOHelper(Nothing, Nothing, Nothing)

            ' COUNT runs over the GUID column of the conference call detail table, with both
            ' search groups ANDed.
            Dim numRows As Integer = ConvHelper.TryInteger(Me.ExecuteScalarBySearch(helper, schNotif.TableName, "COUNT(" & schNotif.Fn(Schema.ConferenceCallTicketDetail.Fields.GUID, False) & ")", grpNotif, False, False), 0)
            p_modelState.HashTable("ReturnValue") = numRows

        End Using

    End Sub

    ''' <summary>
    ''' Builds a window running from now to fifteen minutes ahead on Scheduled_Date_Time; for
    ''' example, at 10:00 it matches values from 10:00 to 10:15. Now is read separately for each
    ''' bound.
    ''' </summary>
    Private Function DoMyTollTicket_GetStandardSearch(schWorkOrderView As Schema.ConferenceCallTicketDetail) As Group

        Dim results As New Group(Search.SearchOperator.[AND])
        results.AddItemToSearch(New Item(schWorkOrderView.Fn(Schema.ConferenceCallTicketDetail.Fields.Scheduled_Date_Time, False), ">=", Now, DbType.Date))
        results.AddItemToSearch(New Item(schWorkOrderView.Fn(Schema.ConferenceCallTicketDetail.Fields.Scheduled_Date_Time, False), "<=", DateAdd(DateInterval.Minute, 15, Now), DbType.Date))

        Return results

    End Function

#End Region

#Region "Delete"

    ''' <summary>
    ''' Deletes a main toll ticket and what hangs off it, in order: the single-call or conference
    ''' detail for the ticket's type, the conference participant assignments, the control number
    ''' assignments with their control numbers credited back or removed, and finally the main row.
    ''' When IsCanceled is true the clean-up still runs, but the main row is kept.
    ''' </summary>
    Protected Overrides Sub DoDelete(p_ModelState As ModelState)

        Dim mainGuid As Guid = ObjectToGuid(p_ModelState.HashTable("GUID"))

        Dim sch As New Schema.TollTicketMain

        Dim searchItem As Item
        Dim tblResults As DataTable

        '*** Get Main Toll Ticket
        searchItem = New Item(sch.Fn(Schema.TollTicketMain.Fields.Guid, False), "=", mainGuid, DbType.Guid)
        tblResults = Schema.Helpers.Utility.GetDataTableFromSchema(New Schema.TollTicketMain)
        ' The main row is read to learn the ticket type, so this select must return the row before
        ' any detail is touched.
        tblResults = MyBase.DoSelectWithoutDisplay(sch.TableName, searchItem, True)

        '*** Get Toll Ticket Detail Record
        Dim tollType As DTO.Table.TollTicketMain.Type = CType(tblResults.Rows(0).Item(sch.Fn(Schema.TollTicketMain.Fields.Ticket_Type, False)), DTO.Table.TollTicketMain.Type)
        Dim tollStatus As DTO.Table.TollTicketMain.Status = CType(tblResults.Rows(0).Item(sch.Fn(Schema.TollTicketMain.Fields.Ticket_Status, False)), DTO.Table.TollTicketMain.Status)

        Dim tblTollDetail As New DataTable
        ' Only SingleCall and ConferenceCall have detail records; any other type skips directly to
        ' the control number clean-up.
        Select Case tollType
            Case DTO.Table.TollTicketMain.Type.SingleCall

                Dim schTollSingle As New Schema.TollTicketDetail
                searchItem = New Item(schTollSingle.Fn(Schema.TollTicketDetail.Fields.TTMainGUID, False), "=", mainGuid, DbType.Guid)
                Dim actTollSingle As New TollTicketSingle
                tblTollDetail = Schema.Helpers.Utility.GetDataTableFromSchema(New Schema.TollTicketDetail)
                tblTollDetail = actTollSingle.DoSelectWithoutDisplay(schTollSingle.TableName, searchItem, True)

                If tblTollDetail.Rows.Count > 0 Then
                    Dim callData As New ModelState("TollTicketSingle.DELETE")
                    callData.HashTable("GUID") = tblTollDetail.Rows(0).Item(schTollSingle.Fn(Schema.TollTicketDetail.Fields.Guid, False))
                    ' Deletion goes through TollTicketSingle, so the detail row is removed by the
                    ' DAO that owns its table.
                    actTollSingle.DoDelete_FromOtherDAOClass(callData)
                End If

            Case DTO.Table.TollTicketMain.Type.ConferenceCall

                Dim schTollConference As New Schema.ConferenceCallTicketDetail
                searchItem = New Item(schTollConference.Fn(Schema.ConferenceCallTicketDetail.Fields.TTMainGUID, False), "=", mainGuid, DbType.Guid)
                Dim actTollConference As New TollTicketConference
                tblTollDetail = Schema.Helpers.Utility.GetDataTableFromSchema(New Schema.ConferenceCallTicketDetail)
                tblTollDetail = actTollConference.DoSelectWithoutDisplay(schTollConference.TableName, searchItem, True)

                If tblTollDetail.Rows.Count > 0 Then

                    Dim conferenceCallGuid As Guid = ObjectToGuid(tblTollDetail.Rows(0).Item(schTollConference.Fn(Schema.ConferenceCallTicketDetail.Fields.Guid, False)))

                    '*   Remove Conference Call Assignment 
                    Dim schPartAssignment As New Schema.ConferenceCallParticipantAssignment
                    Dim schPartMaster As New Schema.ConferenceParticipantMaster
                    searchItem = New Item(schPartAssignment.Fn(Schema.ConferenceCallParticipantAssignment.Fields.ToTollTicketConferenceCallGuid, False), "=", conferenceCallGuid, DbType.Guid)
                    Dim tblAssign As DataTable = MyBase.DoSelectWithoutDisplay(schPartAssignment.TableName, searchItem, True)

                    '******   DO NOT DELETE the participant master row
                    If tblAssign.Rows.Count > 0 Then

                        '****   Remove Assignment from Conference Call Ticket
                        Dim tblAssignRows As New List(Of Guid)
                        For Each row As DataRow In tblAssign.Rows
                            tblAssignRows.Add(ObjectToGuid(row.Item(schPartAssignment.Fn(Schema.ConferenceCallParticipantAssignment.Fields.Guid, False))))
                        Next

                        For Each assignRowKey As Guid In tblAssignRows
                            searchItem = New Item(schPartAssignment.Fn(Schema.ConferenceCallParticipantAssignment.Fields.Guid, False), "=", assignRowKey, DbType.Guid)
                            Dim tblAssignEdit As DataTable = MyBase.DoSelectWithoutDisplay(schPartAssignment.TableName, searchItem, True)
                            ' Delete only marks the row; DoUpdateWithoutDisplay is what writes the
                            ' deletion to the database.
                            tblAssignEdit.Rows(0).Delete()
                            MyBase.DoUpdateWithoutDisplay(tblAssignEdit)
                        Next

                    End If

                    '** Delete Conference Call Ticket
                    Dim callData As New ModelState("TollTicketConference.DELETE")
                    callData.HashTable("GUID") = tblTollDetail.Rows(0).Item(schTollConference.Fn(Schema.ConferenceCallTicketDetail.Fields.Guid, False))
                    actTollConference.DoDelete_FromOtherDAOClass(callData)

                End If

        End Select

        '******   If there are Control Numbers remove Assignment to Toll Ticket (If coming from Single/Conference record or the single row
        Dim schResults As New Schema.ControlNumbersAssigned
        Dim tblControlAssignment As DataTable = Schema.Helpers.Utility.GetDataTableFromSchema(New Schema.ControlNumbersAssigned)
        searchItem = New Item(schResults.Fn(Schema.ControlNumbersAssigned.Fields.TTMainGUID, False), "=", mainGuid, DbType.Guid)
        Dim actControlTicket As New ControlNumbersAssigned
        tblControlAssignment = actControlTicket.DoSelectWithoutDisplay(schResults.TableName, searchItem, True)

        '*****  Get the VIP TCO
        Dim actTCOMain As New TCOMain
        Dim schVipTCO As New Schema.TCOMain

        ' The first row returned is taken as the VIP TCO; each assignment's TCO is compared
        ' against its GUID.
        Dim tblTCO As DataTable = actTCOMain.GetVipTcoForAnotherClass()
        Dim telephoneControlOfficerGroupGuidVIP As Guid = ObjectToGuid(tblTCO.Rows(0).Item(schVipTCO.Fn(Schema.TCOMain.Fields.Guid, False)))

        Dim isCanceled As Boolean = False
        ' IsCanceled is read once here and is checked only at the very end, before the main row
        ' delete.
        If p_ModelState.HashTable.Contains("IsCanceled") Then isCanceled = CType(p_ModelState.HashTable("IsCanceled"), Boolean)

        If tblControlAssignment.Rows.Count > 0 Then

            Dim isTcoVip As Boolean

            For Each row As DataRow In tblControlAssignment.Rows

                Dim oldControlNumberTicketGuid As Guid = ObjectToGuid(row.Item(schResults.Fn(Schema.ControlNumbersAssigned.Fields.Control_Number_Guid, False)))

                '*   Remove Toll Ticket Control Number Assignment
                Dim controlAssignment As New ModelState("ControlNumbersAssigned.DELETE")
                controlAssignment.HashTable("GUID") = row.Item(schResults.Fn(Schema.ControlNumbersAssigned.Fields.Guid, False))
                ' The assignment row is deleted before its control number master record is
                ' changed.
                actControlTicket.DoDelete_FromOtherDAOClass(controlAssignment)

                Dim whichTCO As Guid = ObjectToGuid(row.Item(schResults.Fn(Schema.ControlNumbersAssigned.Fields.TCOGuid, False)))
                If whichTCO = telephoneControlOfficerGroupGuidVIP Then
                    isTcoVip = True
                Else
                    isTcoVip = False
                End If

                '******   Credit back (Update to Available) Control Numbers Removed from Toll Ticket
                Dim schControlMaster As New Schema.TollTicketControlNumbers
                Dim tblControlNumberMaster As DataTable = Schema.Helpers.Utility.GetDataTableFromSchema(New Schema.TollTicketControlNumbers)
                searchItem = New Item(schControlMaster.Fn(Schema.TollTicketControlNumbers.Fields.Guid, False), "=", oldControlNumberTicketGuid, DbType.Guid)
                tblControlNumberMaster = MyBase.DoSelectWithoutDisplay(schControlMaster.TableName, searchItem, True)

                ' The flag comes from the "ValueKEY" entry of an optional "ListOfSomeType"
                ' dictionary and stays empty when the dictionary or the key is missing. It is
                ' looked up again for every assignment row, but the result is the same each time.
                Dim keepHoldExpired As String = String.Empty
                If p_ModelState.HashTable.Contains("ListOfSomeType") Then
                    Dim ListOfSomeType As Dictionary(Of String, String) = CType(p_ModelState.HashTable("ListOfSomeType"), Dictionary(Of String, String))
                    For Each kvp As KeyValuePair(Of String, String) In ListOfSomeType
                        If kvp.Key = "ValueKEY" Then
                            keepHoldExpired = kvp.Value
                            Exit For
                        End If
                    Next
                End If

                ' A non-VIP number becomes Available when the flag is empty or "TRUE" in any case;
                ' a VIP number is deleted whatever the flag says. For example, a non-VIP number
                ' with the flag "false" matches neither branch and is left as it is.
                If (keepHoldExpired = String.Empty OrElse keepHoldExpired.ToUpper = "TRUE") AndAlso isTcoVip = False Then
                    tblControlNumberMaster.Rows(0).Item(schControlMaster.Fn(Schema.TollTicketControlNumbers.Fields.Status, False)) = CType(DTO.Table.TollTicketControlNumbers.Status.Available, Byte)
                    MyBase.DoUpdateWithoutDisplay(tblControlNumberMaster)
                ElseIf isTcoVip = True Then
                    tblControlNumberMaster.Rows(0).Delete()
                    MyBase.DoUpdateWithoutDisplay(tblControlNumberMaster)
                End If

            Next

        End If

        '*    Let Main Toll Ticket Delete
        If isCanceled = False Then MyBase.DoDelete(p_ModelState)

    End Sub

#End Region

#Region "Update"

    Protected Overrides Sub DoUpdate(p_modelState As ModelState)
        MyBase.DoUpdate(p_modelState)
    End Sub

#End Region

#Region "Select"

    ''' <summary>
    ''' Order matters: DAOBase loads the DataSet, the header columns are then formatted, and the
    ''' control number values are added on top.
    ''' </summary>
    Protected Overrides Sub DoSelect(p_modelState As ModelState)

        MyBase.DoSelect(p_modelState)
        SetHeaderFieldFormatting(p_modelState)
        DoSelect_LoadControlNumber(p_modelState)

    End Sub

    ''' <summary>
    ''' Takes the GUID of the first main row and loads its first control number assignment. From
    ''' that it adds the control number and status and, when the assignment has a TCO, the TCO group
    ''' name and GUID, all under HashTable keys named after the schema fields. Keys still missing at
    ''' the end are given a placeholder.
    ''' </summary>
    Private Sub DoSelect_LoadControlNumber(p_modelState As ModelState)

        Dim ds As DataSet = DirectCast(p_modelState.HashTable("DataSet"), DataSet)
        Dim tableHelper As New Common.Helpers.Table.TollTicket.Main(ds)
        tableHelper.SetCurrentRowToFirstRow(True)

        Using daoAssigned As New DAODataCommand.StandardLoadByRelatedGuid(Of DTO.Table.ControlNumbersAssigned.DTOBasic)
            daoAssigned.SearchGuidFieldName = Schema.ControlNumbersAssigned.Fields.TTMainGUID.ToString
            ' TryLoadFirst returns Nothing when the ticket has no assignment; in that case none of
            ' the values below are added.
            Dim dtoRecord As DTO.Table.ControlNumbersAssigned.DTOBasic = daoAssigned.TryLoadFirst(tableHelper.Values.GUID)
            If dtoRecord IsNot Nothing Then

                Using daoControlNumbers As New DAODataCommand.StandardLoadSingle(Of DTO.Table.TollTicketControlNumbers.DTOBasic)
                    Dim dtoControlNumber As DTO.Table.TollTicketControlNumbers.DTOBasic = daoControlNumbers.ForceLoadDataByGuid(dtoRecord.ControlNumberGuid)
                    p_modelState.HashTable(Schema.TollTicketControlNumbers.Fields.ControlNumber.ToString) = dtoControlNumber.ControlNumber
                    p_modelState.HashTable(Schema.TollTicketControlNumbers.Fields.StatusCode.ToString) = dtoControlNumber.Status
                End Using

                ' A null TCOGuid leaves out both the TCO group and TCOGuid; only the group
                ' receives a placeholder afterwards.
                If dtoRecord.TCOGuid Is Nothing = False Then

                    Using daoTCO As New DAODataCommand.StandardLoadSingle(Of DTO.Table.TCOMain.DTOBasic)
                        Dim dtoTCO As DTO.Table.TCOMain.DTOBasic = daoTCO.ForceLoadDataByGuid(dtoRecord.TCOGuid.Value)
                        p_modelState.HashTable(Schema.TCOMain.Fields.TelephoneControlOfficerGroup.ToString) = dtoTCO.TelephoneControlOfficerGroup
                    End Using

                    p_modelState.HashTable(Schema.ControlNumbersAssigned.Fields.TCOGuid.ToString) = dtoRecord.TCOGuid.Value

                End If

            End If
        End Using
        ' Runs whether or not an assignment was found, so the display always has a value for these
        ' three keys.
        SetValueToUnassignedIfMissing(p_modelState, Schema.TollTicketControlNumbers.Fields.ControlNumber.ToString)
        SetValueToUnassignedIfMissing(p_modelState, Schema.TollTicketControlNumbers.Fields.StatusCode.ToString)
        SetValueToUnassignedIfMissing(p_modelState, Schema.TCOMain.Fields.TelephoneControlOfficerGroup.ToString)

    End Sub

    ''' <summary>
    ''' Only adds the key when it is absent, so any value already in the HashTable, even an empty
    ''' one, is kept.
    ''' </summary>
    Private Sub SetValueToUnassignedIfMissing(p_modelState As ModelState, hashKey As String)

        If p_modelState.HashTable.ContainsKey(hashKey) = False Then
            p_modelState.HashTable(hashKey) = "<< Not Available >>"
        End If

    End Sub

#End Region

#Region "InsertBegin"

    ''' <summary>
    ''' DAOBase prepares the new-record DataSet first; the date columns are formatted only after
    ''' that.
    ''' </summary>
    Protected Overrides Sub DoInsertBegin(p_modelState As ModelState)

        MyBase.DoInsertBegin(p_modelState)

        SetHeaderFieldFormatting(p_modelState)

    End Sub

    ''' <summary>
    ''' Uses the bare enum names as column names on the first table of the DataSet; both Select and
    ''' InsertBegin rely on it.
    ''' </summary>
    Private Sub SetHeaderFieldFormatting(p_modelState As ModelState)

        Dim dsData As DataSet = DirectCast(p_modelState.HashTable("DataSet"), DataSet)
        Dim tblMain As DataTable = dsData.Tables(0)
        Common.Display.Properties.SetColumnToDateAndTime(Schema.TollTicketMain.Fields.Opening_Date_Time.ToString, tblMain)
        Common.Display.Properties.SetColumnToDateAndTime(Schema.TollTicketMain.Fields.Closing_Date_Time.ToString, tblMain)

    End Sub

#End Region

End Class
