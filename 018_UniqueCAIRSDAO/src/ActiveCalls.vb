' Serves call records for the "Active Calls" screens. The constructor runs Settings, which points
' the base DAO at the call-record list view and fills the shared m_actionClass whose display
' definitions every handler reads. ManageCustomActionKey routes action keys to list, summary and
' update handlers. The list handlers hand a display to the base DoList and then set captions or
' column formats on the first result table. The update path clears tag links on the
' privilege-filtered call records and then asks the Windows service to run its update process. The
' Friend overloads overwrite the inherited m_UserPrivs before delegating, so the privilege-based
' reads and RepriceRequest use whatever privilege set was stored last.
Imports Unique.CAIRS.DAO
Imports System.Data.Common
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.CoreBase.Binding
Imports Unique.CoreBase.Binding.ADONet
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.Framework.Data


Namespace Global.Unique.CAIRS.DAO
  Public Class ActiveCalls
    Inherits DAOBase

    ''' <summary>
    ''' Number of GUID conditions DoUpdateDirectory_CallRecordClearTag collects before it flushes a
    ''' batch update. For example, 25000 unbilled rows give two updates of 10000 rows and a final
    ''' one of 5000 through the HasItems check.
    ''' </summary>
    Private Const UPDATE_DIRECTORY_BATCH_LIMIT As Integer = 10000
    ''' <summary>
    ''' Shared, so one action-class instance serves every ActiveCalls object, and each construction
    ''' replaces it through Settings. Handlers read their display definitions from it.
    ''' </summary>
    Private Shared m_actionClass As Common.Actions.ActiveCalls

#Region "Initialization"

    Public Sub New()
      ' Settings is evaluated as the argument to the base constructor, so m_actionClass is
      ' assigned before any instance method can read it.
      MyBase.New(Settings)
    End Sub

#End Region 'Initialization

#Region "Settings"
    ''' <summary>
    ''' Registers the action class under the name "Active Calls", uses the call-record list view as
    ''' the source schema and the action class's list display as the default list. Besides returning
    ''' the settings it replaces the shared m_actionClass.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper

      m_actionClass = New Common.Actions.ActiveCalls

      Dim settingsAdministration As DAOBaseHelper = New DAOBaseHelper(m_actionClass, "Active Calls")
      settingsAdministration.SourceSchema = New Common.Schema.View.CallRecordList
      settingsAdministration.Displays.ListClass = m_actionClass.DisplayList

      Return settingsAdministration
    End Function
#End Region

#Region "Custom"

    ''' <summary>
    ''' Matches the whole action-key string. Any key not listed falls through to the base
    ''' implementation, so a new custom action needs its own Case here.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
      Select Case p_modelState.ActionKey
        Case "ActiveCalls.LIST.ByBilledHistory"
          ListByBilledHistory(p_modelState)

        Case "ActiveCalls.LIST.ByBilledHistory.Summary"
          ListSummaryByBilledHistory(p_modelState)

        Case "ActiveCalls.LIST.ByImportProject"
          ' True selects the project-level display rather than the file-level one.
          ListByImportProject(p_modelState, True)

        Case "ActiveCalls.LIST.ByImportProject.Summary"
          ListSummaryByImportProject(p_modelState)

        Case "ActiveCalls.UPDATE.RepriceRequest"
          RepriceRequest(p_modelState)

        Case "ActiveCalls.UPDATE.UpdateDirectory"
          DoUpdateDirectory(p_modelState)

        Case "ActiveCalls.UPDATE.UpdateDirectory.CallRecordCount"
          DoUpdateDirectory_GetTotalCallRecordCount(p_modelState)

        Case "ActiveCalls.LIST.MissingUnbilledAuthorizations"
          ListMissingUnbilledAuthorizations(p_modelState)

        Case "ActiveCalls.UPDATE.UpdateDirectory.CallRecordsByCES"
          DoUpdateCallRecordByCES(p_modelState)

        Case "ActiveCalls.LIST.MissingUnbilledCallRecordAccounts"
          ListMissingUnbilledCallRecordAccounts(p_modelState)

        Case "ActiveCalls.LIST.MissingUnbilledCallRecordAccountsDetails"
          ListMissingUnbilledCallRecordAccountsDetails(p_modelState)

        Case "ActiveCalls.LIST.UnbilledByDefaultAccountSummary"
          ListUnbilledByDefaultAccountSummary(p_modelState)

        Case "ActiveCalls.LIST.BilledByDefaultAccountSummary"
          ListBilledByDefaultAccountSummary(p_modelState)

        Case "ActiveCalls.LIST.DynamicBillingBilledCallsSummary"
          ListDynamicBillingBilledCallsSummary(p_modelState)

        Case "ActiveCalls.LIST.LastCall"
          ListLastCall(p_modelState)

        Case Else
          MyBase.ManageCustomActionKey(p_modelState)
      End Select
    End Sub

    ''' <summary>
    ''' Lists with the last-call display and applies no caption or column formatting afterwards.
    ''' </summary>
    Private Sub ListLastCall(ByVal p_modelState As Utilities.ModelState)
      Dim DisplayLastCall As New Common.Display.Keys.ActiveCalls.DisplayLastCall


      MyBase.DoList(p_modelState, DisplayLastCall, True)

    End Sub


    ''' <summary>
    ''' Reads the "DefaultCallAccount" GUID setting and stores it under the GUID argument, where the
    ''' display can read it. When the setting has no value, GetValueOrDefault stores Guid.Empty
    ''' instead of Nothing.
    ''' </summary>
    Private Sub ListDynamicBillingBilledCallsSummary(ByVal p_modelState As Utilities.ModelState)


      Dim accountGUID As Guid?

      accountGUID = Framework.GUIDSetting.Data.StandardActions.LoadSettingValue("DefaultCallAccount")

      p_modelState.HashTable(Utilities.BravovoArg.GUID) = accountGUID.GetValueOrDefault()
      MyBase.DoList(p_modelState, New Common.Display.Keys.DynamicBillingBilledCallsSummary.DisplayList, True)


    End Sub

    ''' <summary>
    ''' Sets the block size to 500 on every call, replacing any caller value. The start record is
    ''' only defaulted: a caller that set it to 1000 keeps 1000, while one that set nothing starts
    ''' at 0.
    ''' </summary>
    Protected Overrides Sub DoList(ByVal p_modelState As Utilities.ModelState)
      ' Default to at least returning 500 records
      p_modelState.HashTable(Utilities.BravovoArg.LoadOnDemand_BlockSizeOverwrite) = 500

      If Not p_modelState.HashTable.Contains(Utilities.BravovoArg.LoadOnDemand_StartRecordNumber) Then p_modelState.HashTable(Utilities.BravovoArg.LoadOnDemand_StartRecordNumber) = 0

      MyBase.DoList(p_modelState)
    End Sub

    ''' <summary>
    ''' Lists at project or file level, then sets display formats on three columns of the first
    ''' table. The column names come from the project-level display's schema in both cases.
    ''' </summary>
    Private Sub ListByImportProject(ByVal p_modelState As Utilities.ModelState, Optional ByVal isPrjLevel As Boolean = True)
      If (isPrjLevel) Then
        MyBase.DoList(p_modelState, m_actionClass.DisplayListForImportProject, True)
      Else
        MyBase.DoList(p_modelState, m_actionClass.DisplayListForImportProjectFileLevel, True)
      End If
      Dim dsCallRecords As DataSet = CType(p_modelState.HashTable(Utilities.BravovoArg.DataSet), DataSet)
      ' Returns before any column lookup when the list produced no rows.
      If Not ADOMod.IsDatasetWithRows(dsCallRecords) Then Return

      Dim rCallRecord As Schema.CallRecord = m_actionClass.DisplayListForImportProject.SchemaRef
      Dim dtCallRecords As DataTable = dsCallRecords.Tables(0)
      ' Formats use date/time as a date and time, end time as a duration and chargeable duration
      ' as an integer. These are display properties on the DataColumn only; the values are
      ' unchanged.
      Common.Display.Properties.ColumnDataFormat(dtCallRecords.Columns(rCallRecord.Fn(Schema.CallRecord.Fields.UseDateTime))) = ADONet.Properties.DataFormat.DateAndTime
      Common.Display.Properties.ColumnDataFormat(dtCallRecords.Columns(rCallRecord.Fn(Schema.CallRecord.Fields.EndTime))) = ADONet.Properties.DataFormat.TimeDuration
      Common.Display.Properties.ColumnDataFormat(dtCallRecords.Columns(rCallRecord.Fn(Schema.CallRecord.Fields.ChargeableDuration))) = ADONet.Properties.DataFormat.Integer
    End Sub

    ''' <summary>
    ''' Group-level counterpart of ListByImportProject, reached only through
    ''' ListByImportProjectGroup. It formats the same three columns.
    ''' </summary>
    Private Sub ListByImportProjectGrp(ByVal p_modelState As Utilities.ModelState)

      MyBase.DoList(p_modelState, m_actionClass.DisplayListForImportProjectGroup, True)

      Dim ds As DataSet = CType(p_modelState.HashTable(Utilities.BravovoArg.DataSet), DataSet)
      If Not ADOMod.IsDatasetWithRows(ds) Then Return

      Dim rCallRecord As Schema.CallRecord = m_actionClass.DisplayListForImportProject.SchemaRef
      Dim dt As DataTable = ds.Tables(0)
      Common.Display.Properties.ColumnDataFormat(dt.Columns(rCallRecord.Fn(Schema.CallRecord.Fields.UseDateTime))) = ADONet.Properties.DataFormat.DateAndTime
      Common.Display.Properties.ColumnDataFormat(dt.Columns(rCallRecord.Fn(Schema.CallRecord.Fields.EndTime))) = ADONet.Properties.DataFormat.TimeDuration
      Common.Display.Properties.ColumnDataFormat(dt.Columns(rCallRecord.Fn(Schema.CallRecord.Fields.ChargeableDuration))) = ADONet.Properties.DataFormat.Integer
    End Sub


    ''' <summary>
    ''' Lets other code in the assembly run this list under a given privilege set. The set is
    ''' written to m_UserPrivs first and stays on the instance for later calls.
    ''' </summary>
    Friend Sub ListByImportProject(ByVal p_modelState As Utilities.ModelState, ByVal p_userPrivs As Common.Privileges, Optional ByVal isPrjLevel As Boolean = True)
      m_UserPrivs = p_userPrivs
      ListByImportProject(p_modelState, isPrjLevel)
    End Sub
    Friend Sub ListByImportProjectGroup(ByVal p_modelState As Utilities.ModelState, ByVal p_userPrivs As Common.Privileges)
      m_UserPrivs = p_userPrivs
      ListByImportProjectGrp(p_modelState)
    End Sub


    ''' <summary>
    ''' Looks up the project-level display's key and parent GUID field, adds a search tying that
    ''' field to the value under the GUID argument, then runs the base summary. The summary groups
    ''' by DoSummaryList_DefaultGroupByField and aggregates through
    ''' DoSummaryList_SelectClauseOverrideFields.
    ''' </summary>
    Private Sub ListSummaryByImportProject(ByVal p_modelState As ModelState)
      Dim p_displayKey As String = m_actionClass.DisplayListForImportProject.DisplayKey
      Dim parentGUIDFieldName As String = m_actionClass.DisplayListForImportProject.ParentGUIDFieldName
      DoSummaryList_AddParentSearch(p_modelState, p_displayKey, parentGUIDFieldName, Utilities.BravovoArg.GUID)
      MyBase.DoSummaryList(p_modelState, p_displayKey)
    End Sub


    Friend Sub ListSummaryByImportProject(ByVal p_modelState As Utilities.ModelState, ByVal p_userPrivs As Common.Privileges)
      m_UserPrivs = p_userPrivs
      ListSummaryByImportProject(p_modelState)
    End Sub

    ''' <summary>
    ''' Lists the bill-report display, sets the charge captions for the account type, then formats
    ''' four columns.
    ''' </summary>
    Private Sub ListByBilledHistory(ByVal p_modelState As Utilities.ModelState)
      MyBase.DoList(p_modelState, m_actionClass.DisplayListForBillReport, True)

      Dim ds As DataSet = CType(p_modelState.HashTable(Utilities.BravovoArg.DataSet), DataSet)
      Dim rCallRecord As View.CallRecordList = m_actionClass.DisplayListForBillReport.SchemaRef
      Dim dtCallRecords As DataTable = ds.Tables(0)

      ' When no account type is supplied, accountType keeps its default value. The charge caption
      ' then reads "Reimbursable Charge" only if that value equals Mission. CByte requires the
      ' stored value to fit in a byte.
      Dim accountType As Schema.BillingAccount.Account_Type
      If p_modelState.HashTable.Contains(Utilities.BravovoArg.AccountType) Then
        accountType = CByte(p_modelState.HashTable(Utilities.BravovoArg.AccountType))
      End If

      ' Captions are set before the row check, so an empty result still carries the
      ' account-specific headers.
      UpdateCaptionsForBilledHistoryDetails(dtCallRecords, accountType)

      If Not ADOMod.IsDatasetWithRows(ds) Then Return

      Common.Display.Properties.ColumnDataFormat(dtCallRecords.Columns(rCallRecord.Fn(View.CallRecordList.Fields.StartTime))) = ADONet.Properties.DataFormat.DateAndTime
      Common.Display.Properties.ColumnDataFormat(dtCallRecords.Columns(rCallRecord.Fn(View.CallRecordList.Fields.EndTime))) = ADONet.Properties.DataFormat.TimeDuration
      Common.Display.Properties.ColumnDataFormat(dtCallRecords.Columns(rCallRecord.Fn(View.CallRecordList.Fields.ChargeAmount))) = ADONet.Properties.DataFormat.Currency
      Common.Display.Properties.ColumnDataFormat(dtCallRecords.Columns(rCallRecord.Fn(View.CallRecordList.Fields.ChargeableDuration))) = ADONet.Properties.DataFormat.Integer
    End Sub

    ''' <summary>
    ''' Mission accounts label the charge column "Reimbursable Charge" and all other types "Charge".
    ''' The mission-funded column always gets the same caption. Column names are the field enum
    ''' names as text.
    ''' </summary>
    Private Sub UpdateCaptionsForBilledHistoryDetails(dtCalls As DataTable, accountType As Schema.BillingAccount.Account_Type)
      If accountType = Schema.BillingAccount.Account_Type.Mission Then
        SetColumnCaptionIfColumnExists(dtCalls, Schema.View.CallRecordList.Fields.ChargeAmount.ToString, "Reimbursable Charge")
      Else
        SetColumnCaptionIfColumnExists(dtCalls, Schema.View.CallRecordList.Fields.ChargeAmount.ToString, "Charge")
      End If

      SetColumnCaptionIfColumnExists(dtCalls, Schema.View.CallRecordList.Fields.MissionFundedChargeAmount.ToString, "Mission Funded Charge")
    End Sub

    ''' <summary>
    ''' Lists through the display key alone, passing Nothing for the two remaining arguments and
    ''' applying no formatting.
    ''' </summary>
    Private Sub ListMissingUnbilledAuthorizations(ByVal p_modelState As Utilities.ModelState)
      Dim displayKey As String = m_actionClass.DisplayMissingUnbilledAuthorizations.DisplayKey
      MyBase.DoList(p_modelState, displayKey, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Same setting read as in ListDynamicBillingBilledCallsSummary. It returns Guid.Empty when the
    ''' setting yields no value.
    ''' </summary>
    Private Function LoadDefaultAccountForCalls() As Guid
      Dim accountGUID As Guid?
      accountGUID = Framework.GUIDSetting.Data.StandardActions.LoadSettingValue("DefaultCallAccount")
      Return accountGUID.GetValueOrDefault()
    End Function

    ''' <summary>
    ''' Places the default call account under the GUID argument for the rejected-unbilled display.
    ''' This three-argument DoList binds to the inherited overload, not the single-argument override
    ''' above.
    ''' </summary>
    Private Sub ListUnbilledByDefaultAccountSummary(ByVal p_modelState As Utilities.ModelState)
      p_modelState.HashTable(Utilities.BravovoArg.GUID) = LoadDefaultAccountForCalls()
      DoList(p_modelState, New Common.Display.Keys.CallRecordRejectedUnbilledDefaultAccount.DisplayList, True)
    End Sub

    ''' <summary>
    ''' Same as ListUnbilledByDefaultAccountSummary but with the rejected-billed display.
    ''' </summary>
    Private Sub ListBilledByDefaultAccountSummary(ByVal p_modelState As Utilities.ModelState)
      p_modelState.HashTable(Utilities.BravovoArg.GUID) = LoadDefaultAccountForCalls()
      DoList(p_modelState, New Common.Display.Keys.CallRecordRejectedBilledDefaultAccount.DisplayList, True)
    End Sub

    ''' <summary>
    ''' Lists by display key only, like ListMissingUnbilledAuthorizations.
    ''' </summary>
    Private Sub ListMissingUnbilledCallRecordAccounts(ByVal p_modelState As Utilities.ModelState)
      Dim displayKey As String = m_actionClass.DisplayMissingUnbilledCallRecordAccounts.DisplayKey
      MyBase.DoList(p_modelState, displayKey, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' After listing, formats the dialed-digits column as a phone number, but only when the result
    ''' actually contains that column.
    ''' </summary>
    Private Sub ListMissingUnbilledCallRecordAccountsDetails(ByVal p_modelState As Utilities.ModelState)
      Dim displayMissingUnbilledCallRecordAccountDetail As New Common.Display.Keys.ActiveCalls.DisplayMissingUnbilledCallRecordAccountsDetails
      MyBase.DoList(p_modelState, displayMissingUnbilledCallRecordAccountDetail, True)

      Dim dsResults As DataSet
      Dim dtResults As DataTable

      dsResults = CType(p_modelState.HashTable(Utilities.BravovoArg.DataSet), DataSet)
      dtResults = dsResults.Tables(0)

      ' Passes False to Fn when building the dialed-digits name, and the Contains check tests the
      ' name built that way.
      Dim ColumnName As String = displayMissingUnbilledCallRecordAccountDetail.SchemaRef.Fn(Schema.CallRecord.Fields.DialedDigits, False)

      If dtResults.Columns.Contains(ColumnName) Then
        Common.Display.Properties.ColumnDataFormat(dtResults.Columns(ColumnName)) = ADONet.Properties.DataFormat.PhoneNumber
      End If
    End Sub

#Region "Group"
    ''' <summary>
    ''' Bill-report version of ListSummaryByImportProject: parent search on the bill-report
    ''' display's parent GUID field, then the base summary.
    ''' </summary>
    Private Sub ListSummaryByBilledHistory(ByVal p_modelState As ModelState)
      Dim p_displayKey As String = m_actionClass.DisplayListForBillReport.DisplayKey
      Dim parentGUIDFieldName As String = m_actionClass.DisplayListForBillReport.ParentGUIDFieldName
      DoSummaryList_AddParentSearch(p_modelState, p_displayKey, parentGUIDFieldName, Utilities.BravovoArg.GUID)
      MyBase.DoSummaryList(p_modelState, p_displayKey)
    End Sub

    ''' <summary>
    ''' Groups summaries by the list view's GUID field. The field enum name is used as text, not
    ''' resolved through Fn.
    ''' </summary>
    Protected Overrides Function DoSummaryList_DefaultGroupByField(p_modelState As ModelState, displayKey As String) As String
      Return Schema.View.CallRecordList.Fields.GUID.ToString()
    End Function

    ''' <summary>
    ''' Builds the summary SELECT list. Example: with groupByFields "G" the result is "G,COUNT(*) AS
    ''' &lt;RecordCount&gt;,SUM(&lt;charge&gt; + &lt;mission funded&gt;) AS
    ''' &lt;ChargeAmount&gt;,SUM( CAST(&lt;duration&gt; as bigint)) AS &lt;ChargeableDuration&gt;".
    ''' With an empty groupByFields the leading comma is dropped.
    ''' </summary>
    Protected Overrides Function DoSummaryList_SelectClauseOverrideFields(p_modelState As ModelState, groupByFields As String, displayKey As String) As String

      Dim SchemaCallRec As New Schema.View.CallRecordList
      Dim RecordCount As String = CallRecordSummary.Fields.RecordCount.ToString
      Dim ChargeAmount As String = CallRecordSummary.Fields.ChargeAmount.ToString
      Dim ChargeableDuration As String = CallRecordSummary.Fields.ChargeableDuration.ToString

      ' Charge and mission-funded amounts are added per row before summing; under SQL rules a row
      ' where either is NULL adds nothing to the total. Durations are cast to bigint so the sum is
      ' computed in 64-bit rather than in the column's own type.
      Return groupByFields & _
        If(groupByFields = String.Empty, String.Empty, ",") & _
       "COUNT(*) AS " & RecordCount & "," & _
       "SUM(" & SchemaCallRec.Fn(View.CallRecordList.Fields.ChargeAmount) & " + " _
        & SchemaCallRec.Fn(View.CallRecordList.Fields.MissionFundedChargeAmount) & ") AS " & ChargeAmount & "," & _
       "SUM( CAST(" & SchemaCallRec.Fn(View.CallRecordList.Fields.ChargeableDuration) & " as bigint)) AS " & ChargeableDuration
    End Function

#End Region

    ''' <summary>
    ''' creates new UCE call record request 
    ''' </summary>
    ''' <param name="p_modelState"></param>
    ''' <remarks></remarks>
    Private Sub RepriceRequest(ByVal p_modelState As ModelState)
      ' Creation is done by the framework call, using the core user from the privileges currently
      ' in m_UserPrivs.
      Framework.CallRecord.CallRepriceRequest.Create(p_modelState, m_UserPrivs.CoreUser)
    End Sub

#End Region

#Region "Update Directory"

    ''' <summary>
    ''' Clears tags row by row first, then schedules the service process. A failure to schedule only
    ''' adds a warning, so the clearing already done stays in place and the action still returns
    ''' normally.
    ''' </summary>
    Private Sub DoUpdateDirectory(ByVal p_modelState As Utilities.ModelState)
      ' Clear the tag information for the provided records
      DoUpdateDirectory_CallRecordClearTagNew(p_modelState)

      Try
        Dim windowsService As WindowService = New WindowService
        windowsService.SetServiceRecordToRunProcessNow("Update call record data")
      Catch ex As Exception
        AddWarningToModelState(p_modelState, "Failed to set the Update call record data process to run now.")
      End Try


      Return
    End Sub


    ''' <summary>
    ''' Only schedules the "Update call record data" process and clears no records. A scheduling
    ''' failure becomes a warning as in DoUpdateDirectory.
    ''' </summary>
    Private Sub DoUpdateCallRecordByCES(ByVal p_modelState As Utilities.ModelState)

      Try
        Dim windowsService As WindowService = New WindowService
        windowsService.SetServiceRecordToRunProcessNow("Update call record data")
      Catch ex As Exception
        AddWarningToModelState(p_modelState, "Failed to set the Update call record data process to run now.")
      End Try


    End Sub

    ''' <summary>
    ''' Streams the privilege-filtered "ActiveCalls.List" rows on one connection and runs the
    ''' prepared update on a second connection. The open reader keeps the first connection busy
    ''' until it is closed.
    ''' </summary>
    Private Sub DoUpdateDirectory_CallRecordClearTagNew(ByVal p_modelState As Utilities.ModelState)
      Using dao As New DAOHelper
        Using command As DbCommand = DoUpdateDirectory_CreateUpdateCommand(dao)
          Using conn As DbConnection = dao.DB.CreateConnection
            conn.Open()

            Dim displayHelper As New DisplayBuilderHelper
            ' Add the filters
            Dim schemaCallRecordList As New View.CallRecordList

            Using dr As DbDataReader = displayHelper.ExecuteReaderByUserPrivileges(p_modelState, conn, _
                 "ActiveCalls.List", _
              m_UserPrivs)

              ' Column ordinals are resolved once, before the loop, instead of by name on every
              ' row.
              Dim hasBilledRecordsColumnIndex As Integer = dr.GetOrdinal(schemaCallRecordList.Fn(Schema.View.CallRecordList.Fields.IsBilled))
              Dim callRecordGuidColumnIndex As Integer = dr.GetOrdinal(schemaCallRecordList.Fn(Schema.View.CallRecordList.Fields.CallRecordGUID))
              Dim hasBilledRecords As Boolean = False

              Dim Sw As New Stopwatch
              Dim RecordsSearched As Integer = 0

              ' The update command is built once and bound to this second connection, then reused
              ' for each row with only its parameter value changed.
              Using conn2nd As DbConnection = dao.DB.CreateConnection
                conn2nd.Open()

                command.Connection = conn2nd
                While dr.Read
                  Sw.Start()

                  'skip accounted records - System assumes call records and accounts are not getting changed after billing.
                  If Not dr.IsDBNull(hasBilledRecordsColumnIndex) Then
                    'if billed then 
                    If (dr.GetBoolean(hasBilledRecordsColumnIndex)) Then
                      'skip the records from update
                      If Not hasBilledRecords Then
                        ' hasBilledRecords makes the warning appear once however many billed rows
                        ' are skipped. A NULL IsBilled value is not treated as billed, so such
                        ' rows are updated.
                        AddWarningToModelState(p_modelState, "There were some records which have already been billed & not affected by this action.")
                        hasBilledRecords = True
                      End If
                      Continue While
                    End If
                  End If

                  ' Parameter 0 is the GUID placeholder created by AddSQLExpression in
                  ' DoUpdateDirectory_CreateUpdateCommand. It is overwritten with each row's
                  ' call-record GUID before execution.
                  command.Parameters.Item(0).Value = dr.GetGuid(callRecordGuidColumnIndex)
                  command.ExecuteNonQuery()
                  RecordsSearched += 1

                  'Update UI information
                  If RecordsSearched Mod 1000 = 0 Then
                    Sw.Stop()
                    ' Logs the running count every 1000 processed rows. For example, 2500 updates
                    ' log at 1000 and 2000; billed rows skipped by Continue While are not counted.
                    p_modelState.ActionLog.AddExecutionLogLine("Records searched", RecordsSearched.ToString)
                    Sw.Reset()
                    Sw.Start()
                  End If
                End While
              End Using
            End Using
          End Using
        End Using
      End Using

    End Sub

    ''' <summary>
    ''' Builds a single-row update that nulls the operating-station, directory and emergency-event
    ''' links. The WHERE clause combines a GUID parameter, whose value here is replaced before each
    ''' execution, with a RecordType NOT IN the phone numbers of the toll-ticket operating-station
    ''' table.
    ''' </summary>
    Private Function DoUpdateDirectory_CreateUpdateCommand(ByVal helperDAO As DAOHelper) As DbCommand
      Dim commandBuilder As New DAOHelper.DAOCommandBuilder(helperDAO)

      'Define Schemas
      Dim rCallRecord As New Schema.CallRecord
      Dim rPhoneRecord As New Schema.TollTicketOpStationPhnNum

      With commandBuilder
        ' Clear the tag information on records that are
        ' no longer referenced by either a tollticket 
        ' operating station or a directory call record.
        .AddRawSQLText("UPDATE ")
        .AddRawSQLText(rCallRecord.TableName)
        .AddRawSQLText(" SET ")
        .AddRawSQLText(rCallRecord.Fn(Schema.CallRecord.Fields.OperatingStationTollTicketNumberGUID))
        .AddRawSQLText("=NULL,")
        .AddRawSQLText(rCallRecord.Fn(Schema.CallRecord.Fields.DirectoryCallRecordGUID))
        .AddRawSQLText("=NULL,")
        .AddRawSQLText(rCallRecord.Fn(Schema.CallRecord.Fields.EmergencyEventGUID))
        .AddRawSQLText("=NULL")

        .AddRawSQLText(" WHERE ")
        .AddSQLExpression(rCallRecord.Fn(Schema.CallRecord.Fields.GUID), "=", Guid.Empty, DbType.Guid)

        .AddRawSQLText(" AND ")
        .AddRawSQLText(rCallRecord.Fn(Schema.CallRecord.Fields.RecordType))
        .AddRawSQLText(" NOT IN (SELECT ")
        .AddRawSQLText(rPhoneRecord.Fn(Schema.TollTicketOpStationPhnNum.Fields.Phone_Number))
        .AddRawSQLText(" FROM ")
        .AddRawSQLText(rPhoneRecord.TableName)
        .AddRawSQLText(")")
      End With

      Return commandBuilder.BuildDbCommand

    End Function

    ''' <summary>
    ''' Counts every row of the call-record table through an empty search group and returns the
    ''' total under "ReturnValue" in the model state. Convert.ToInt64 accepts either an integer or
    ''' long scalar.
    ''' </summary>
    Private Sub DoUpdateDirectory_GetTotalCallRecordCount(ByVal p_modelState As ModelState)
      Dim totalRecordCount As Long
      Dim schemaCallRecord As New Schema.CallRecord

      totalRecordCount = Convert.ToInt64(ExecuteScalarBySearch(New DAOHelper, schemaCallRecord.TableName, "COUNT(*)", New Search.Group, False, False))

      p_modelState.HashTable.Add("ReturnValue", totalRecordCount)

    End Sub

    ''' <summary>
    ''' Batched form of the clearing: collects one GUID condition per unbilled row and issues an
    ''' update whenever UPDATE_DIRECTORY_BATCH_LIMIT is reached. Billed rows only trigger the single
    ''' warning.
    ''' </summary>
    Private Sub DoUpdateDirectory_CallRecordClearTag(ByVal p_modelState As Utilities.ModelState)

      Using dao As New DAOHelper
        ' Create the display object
        Dim displayUpdate As New DisplayBuilder(dao, "ActiveCalls.List")
        Using connectionFill As DbConnection = displayUpdate.Fill_InitConnection
          Dim displayHelper As New DisplayBuilderHelper

          ' Add the filters
          Dim schemaCallRecordList As New View.CallRecordList
          Dim schemaCallRecord As New Schema.CallRecord
          Dim batchCount As Integer = 0
          Dim searchGroup As New Search.Group
          Dim hasBilledRecords As Boolean = False

          Using dr As DbDataReader = displayHelper.ExecuteReaderByUserPrivileges(p_modelState, connectionFill, "ActiveCalls.List", m_UserPrivs)

            While dr.Read

              'skip accounted records - System assumes call records and accounts are not getting changed after billing.
              'if Billed Then skip the records for update
              If Not CBool(dr.Item(schemaCallRecordList.Fn(Schema.View.CallRecordList.Fields.IsBilled))) Then

                ' The condition targets the call-record table's GUID field, with the value taken
                ' from the list view's CallRecordGUID column.
                searchGroup.AddItemToSearch(New Search.Item(schemaCallRecord.Fn(Schema.CallRecord.Fields.GUID), "=", dr.Item(schemaCallRecordList.Fn(View.CallRecordList.Fields.CallRecordGUID)), DbType.Guid, "", Search.SimpleSqlFunctionType.NONE))
                batchCount += 1

                If batchCount >= UPDATE_DIRECTORY_BATCH_LIMIT Then
                  DoUpdateDirectory_CallRecordClearTag_UpdateRecords(searchGroup)
                  ' A fresh group and counter start the next batch, so no GUID is updated twice.
                  searchGroup = New Search.Group
                  batchCount = 0
                End If
              Else
                'there are some accounted call record 
                If Not hasBilledRecords Then
                  AddWarningToModelState(p_modelState, "There were some records which have already been billed & not affected by this action.")
                  hasBilledRecords = True
                End If
              End If ' if pass the accounted records skip

            End While

            ' Flushes the final partial batch. No update is issued when no unbilled rows remain.
            If searchGroup.HasItems Then
              DoUpdateDirectory_CallRecordClearTag_UpdateRecords(searchGroup)
            End If
          End Using
        End Using
      End Using
    End Sub

    ''' <summary>
    ''' Runs one UPDATE on its own DAOHelper. It nulls the three link fields on the rows matched by
    ''' the supplied GUID search group.
    ''' </summary>
    Private Sub DoUpdateDirectory_CallRecordClearTag_UpdateRecords(ByVal p_searchGroupCallRecordGUID As Search.Group)
      Using dao As New DAOHelper
        Dim commandBuilder As New DAOHelper.DAOCommandBuilder(dao)

        ' Define the schema
        Dim rCallRecord As New Schema.CallRecord

        With commandBuilder
          ' Clear the tag information for the provided records
          .AddRawSQLText("UPDATE ")
          .AddRawSQLText(rCallRecord.TableName)
          .AddRawSQLText(" SET ")
          .AddRawSQLText(rCallRecord.Fn(Schema.CallRecord.Fields.OperatingStationTollTicketNumberGUID))
          .AddRawSQLText("=NULL,")
          .AddRawSQLText(rCallRecord.Fn(Schema.CallRecord.Fields.DirectoryCallRecordGUID))
          .AddRawSQLText("=NULL,")
          .AddRawSQLText(rCallRecord.Fn(Schema.CallRecord.Fields.EmergencyEventGUID))
          .AddRawSQLText("=NULL")

          ' Add the filters identifying the records
          .AddWhereClauseFromSearchGroup(p_searchGroupCallRecordGUID, True)
        End With

        dao.DB.ExecuteNonQuery(commandBuilder.BuildDbCommand)
      End Using
    End Sub

#End Region


#Region " Reprice Request "

    ''' <summary>
    ''' Selects the reprice parameters of requests with the given status, newest first by Date_Time.
    ''' The status is bound as a string parameter, not concatenated.
    ''' </summary>
    Private Function GetRepriceRequest_RequestParametersCommand(ByVal dao As DAOHelper, ByVal requestStatus As String) As DbCommand

      Dim Schema As New UCE_RepriceCalls_Request
      Dim ColumnExpr As String
      Dim ColumnOrder As String

      Dim CommandBuilder As New DAOHelper.DAOCommandBuilder(dao)
      ColumnExpr = Schema.Fn(Schema.Fields.Reprice_Parameters, DAOHelper.TEMP_BOOLEAN_FIX_DEFAULT_ON)
      ColumnOrder = Schema.Fn(Schema.Fields.Date_Time, DAOHelper.TEMP_BOOLEAN_FIX_DEFAULT_ON)
      With CommandBuilder
        .AddRawSQLText("SELECT " & ColumnExpr & " FROM UCE_RepriceCalls_Request")

        .AddRawSQLText(" WHERE ")
        .AddSQLExpression(Schema.Fn(Schema.Fields.Status, DAOHelper.TEMP_BOOLEAN_FIX_DEFAULT_ON), "=", requestStatus, DbType.String)

        .AddRawSQLText(" ORDER BY " & ColumnOrder)
        .AddRawSQLText(" DESC ")
      End With
      Return CommandBuilder.BuildDbCommand
    End Function

    ''' <summary>
    ''' if called without report key: All accounts which has calls will be repriced. 
    ''' If called with report key, the accounts reported in the report are considered for repricing.
    ''' </summary>
    ''' <param name="requestParameters"></param>
    ''' <param name="reportKey"></param>
    ''' <remarks></remarks>
    Private Sub AddRequestToTable(ByVal requestParameters As String, ByVal reportKey As String)
      ' Adds one request row with a new GUID, the given parameters and the not-started status,
      ' then saves it. The report key is written only when it is non-empty.
      Dim schemaRequest As New UCE_RepriceCalls_Request

      Dim table As DataTable = GetUCE_RepriceCalls_Request_Blank()
      Dim row As DataRow = table.NewRow
      row.Item(schemaRequest.Fn(UCE_RepriceCalls_Request.Fields.GUID)) = Guid.NewGuid
      row.Item(schemaRequest.Fn(UCE_RepriceCalls_Request.Fields.Reprice_Parameters)) = requestParameters
      row.Item(schemaRequest.Fn(UCE_RepriceCalls_Request.Fields.Status)) = Common.Constants.UCE_REQUEST_STATUS_NOTSTARTED
      If Not String.IsNullOrEmpty(reportKey) Then
        row.Item(schemaRequest.Fn(UCE_RepriceCalls_Request.Fields.ReportKey)) = reportKey
      End If

      table.Rows.Add(row)
      UpdateUCE_RepriceCalls_RequestTable(table)
    End Sub

    ''' <summary>
    ''' Runs the blank command and returns its first table, whose columns give the shape for new
    ''' request rows.
    ''' </summary>
    Private Function GetUCE_RepriceCalls_Request_Blank() As DataTable
      Dim helperDAO As New DAOHelper ' Initialize a blank DAO
      Dim dsUCE_RepriceCalls_Request As New DataSet 'Create a new DataSet
      Dim cmdGetUCE_RepriceCalls_Request As DbCommand 'Establish a new blank command

      cmdGetUCE_RepriceCalls_Request = GetUCE_RepriceCalls_Request_BlankCommand(helperDAO) 'Use GetSystemBlankCommand to create a blank command based on the system settings.
      dsUCE_RepriceCalls_Request = helperDAO.DB.ExecuteDataSet(cmdGetUCE_RepriceCalls_Request) 'Use dsUCE_RepriceCalls_Request as a DataSet to fill the table

      Return dsUCE_RepriceCalls_Request.Tables(0) ' Return the dataset.
    End Function

    ''' <summary>
    ''' Uses the blank select as the adapter's SelectCommand, so the command builder knows the
    ''' target table when it generates the insert for added rows. DbDataAdapter.Update opens and
    ''' closes the closed connection itself. The method returns True unless the reported count is
    ''' negative.
    ''' </summary>
    Private Function UpdateUCE_RepriceCalls_RequestTable(ByVal dtUCE_RepriceCalls_Request As DataTable) As Boolean

      Dim helperDAO As New DAOHelper ' Initialize a blank DAO
      Dim cmdGetUCE_RepriceCalls_Request As DbCommand 'Establish a new blank command
      Dim numberOfRowsUpdated As Integer

      Dim connection As DbConnection = helperDAO.DB.CreateConnection ' Set-up the blank connection for the DAO
      cmdGetUCE_RepriceCalls_Request = GetUCE_RepriceCalls_Request_BlankCommand(helperDAO) ' Use GetSystemBlankCommand to create a blank command based on the system settings.

      Dim dataAdapter As DbDataAdapter = helperDAO.GetAdapterWithCommandBuilder ' Create a Command Builder from which to pull the adapter

      dataAdapter.SelectCommand = cmdGetUCE_RepriceCalls_Request
      dataAdapter.SelectCommand.Connection = connection

      numberOfRowsUpdated = dataAdapter.Update(dtUCE_RepriceCalls_Request) ' Update dtUCE_RepriceCalls_Request
      If numberOfRowsUpdated < 0 Then
        Throw New UniqueException("Update failed to table: " & dtUCE_RepriceCalls_Request.TableName & ". Do not update any similar records, Contact Bravovo!")
      Else
        Return True
      End If

    End Function

    ''' <summary>
    ''' Selects all columns of the request table filtered by a GUID parameter. Both
    ''' GetUCE_RepriceCalls_Request_Blank and UpdateUCE_RepriceCalls_RequestTable use it.
    ''' </summary>
    Private Function GetUCE_RepriceCalls_Request_BlankCommand(ByVal doHelper As DAOHelper) As DbCommand
      Dim Schema As New UCE_RepriceCalls_Request

      Dim CommandBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
      With CommandBuilder
        .AddRawSQLText("SELECT * From " & Schema.TableName)
        .AddRawSQLText(" WHERE ")
        .AddSQLExpression(Schema.Fn(Schema.Fields.GUID, DAOHelper.TEMP_BOOLEAN_FIX_DEFAULT_ON), "=", Guid.Empty, DbType.Guid)
      End With
      Return CommandBuilder.BuildDbCommand
    End Function

#End Region

  End Class 'ActiveCalls
End Namespace
