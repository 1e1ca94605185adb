' Processes pending bulk account-reassignment requests. Each request row is marked in process, the
' billed assignments returned by a privilege-filtered list query are reassigned one at a time, and
' the request is then marked completed with counts of updated and skipped rows. For each billed
' assignment, its open account-history rows are trimmed or deleted so they end the day before the
' new start date. Per-charge-type copies are added when only one charge type moves, and a new
' account row is added for the target billing account. PassInfo carries the current request values
' and reader row between these steps.
Imports System.Data.Common
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Helpers
Imports Unique.CAIRS.Common.Helpers.Table.BilledAssignment
Imports Unique.CAIRS.DAO.SystemHelper.Accounting
Imports Unique.Meta.Process
Imports Unique.Utilities


Public Class ReassignAccountsRequest
    Inherits DAOBase


#Region "Declarations"


    ''' <summary>
    ''' Set for each request before its rows are processed: True when the request carries a
    ''' non-empty NewSiteGUID. ReassignAccounts_SingleRec reads it to decide whether to push the new
    ''' organization onto the linked set, circuit or segment, so it must be assigned before the
    ''' reader loop starts.
    ''' </summary>
    Private m_IsReassignedRequest As Boolean


#End Region 'Declarations


#Region "Init"


    Public Sub New()
        MyBase.New(GetSettings())
    End Sub

    ''' <summary>
    ''' Binds this DAO to the reassign-request schema and to its list action and display; the list
    ''' shows the newest requests first.
    ''' </summary>
    Private Shared Function GetSettings() As DAOBaseHelper
        Dim mySettings As New DAOBaseHelper(New CAIRS.Common.Actions.ReassignAccountsRequest, "ReassignAccountsRequest")
        mySettings.SourceSchema = New BilledAssignmentAccountsReassignRequest
        mySettings.PrimarySortField = BilledAssignmentAccountsReassignRequest.Fields.Date_time.ToString & " DESC"
        mySettings.Actions.ListKey = "ReassignAccountsRequest.LIST"
        mySettings.Displays.List = "ReassignAccountsRequest.List"
        Return mySettings
    End Function

    ''' <summary>
    ''' Entry point for the service run. Work is sequential: requests in arrival order, and within
    ''' each request the reader rows one at a time, on one connection opened here and closed in
    ''' Finally. Status moves from InProcess to Completed. The requests table is saved at each
    ''' status change and periodically in between, so the progress counters are stored while a long
    ''' request runs.
    ''' </summary>
    Friend Sub ReassignAccountsFromService(ByVal p_modelState As Unique.Utilities.ModelState, ByVal p_userPrivs As Common.Privileges)
        m_UserPrivs = p_userPrivs
        ' Used only to open the connection that the reader query below runs on, and to close it in
        ' Finally.
        Dim dispInit As New DisplayBuilder(New DAOHelper, "ActiveCalls.List")
        Dim cnn As DbConnection = dispInit.Fill_InitConnection
        Dim myPassInfo As PassInfo = Nothing
        Try

            ' Loads every request whose status is not yet executed; the loop changes fields of
            ' these rows in place and saves the whole table each time.
            Dim helpReassignRqst As New BulkAccountReassignment(ReassignAccountsFromService_GetReassignRequests)
            ' One PassInfo serves all requests; BulkValues is replaced for each request row and
            ' the reader for each request.
            myPassInfo = New PassInfo(Me)

            For Each row As DataRow In helpReassignRqst.Table.Rows
                DbPause.CheckPauseOrShutdown()
                ' BulkValues wraps the current request row, so the later status and counter
                ' assignments write into this row of helpReassignRqst.Table.
                myPassInfo.BulkValues = helpReassignRqst.GetRowValues(row)

                'Check to see if request is a reassigned request.
                If Not GuidHelper.ObjectToGuid(myPassInfo.BulkValues.NewSiteGUID) = Guid.Empty Then
                    m_IsReassignedRequest = True
                Else
                    m_IsReassignedRequest = False
                End If

                'Update Reassign Request Status
                myPassInfo.BulkValues.Status = DTO.Table.SwitchRequest.ProcessStatus.InProcess
                ' Saves InProcess before any account is touched.
                DoUpdateWithoutDisplay(helpReassignRqst.Table)
                ' The request's parameter text is stored in the model state under the search-text
                ' key, and that model state is passed to the reader query below.
                p_modelState.HashTable("SearchController_SearchText") = myPassInfo.BulkValues.ReassignParameters

                With New DisplayBuilderHelper()
                    'Find Billed Assignments With old BillingAccount
                    Dim dateTime As New Date
                    ' Start of the 30-second window that throttles progress saves.
                    dateTime = Now
                    ' These six helpers live for one request and are passed to every SingleRec
                    ' call; they are separate from the helpers that PassInfo creates.
                    Using billedAssignmentSetMainHelper As New SystemHelper.Accounting.BilledAssignmentSetMainHelper(Me), setMainHelper As New SystemHelper.Accounting.SetMainHelper(Me),
                        billedAssignmentCircuitAssocHelper As New SystemHelper.Accounting.BilledAssignmentCircuitAssocHelper(Me), circuitHelper As New SystemHelper.Accounting.CircuitHelper(Me),
                        billedAssignmentSegmentAssocHelper As New SystemHelper.Accounting.BilledAssignmentSegmentAssocHelper(Me), segmentHelper As New SystemHelper.Accounting.SegmentHelper(Me)
                        ' Each row of this list query, run with the caller's privileges, is one
                        ' billed assignment to reassign; PassInfo exposes the current row's
                        ' BilledAssignmentGUID to the per-row steps.
                        Using reader As DbDataReader = .ExecuteReaderByUserPrivileges(p_modelState, cnn, "BulkAssignedAccountChange.List", m_UserPrivs)
                            myPassInfo.ReadBulkAssignedAccountChange = reader
                            While reader.Read
                                DbPause.CheckPauseOrShutdown()
                                ' True means the row's accounts were rewritten; False means the
                                ' new date range was rejected and nothing changed for that row.
                                If ReassignAccounts_SingleRec(myPassInfo, billedAssignmentSetMainHelper, setMainHelper, billedAssignmentCircuitAssocHelper, circuitHelper, billedAssignmentSegmentAssocHelper, segmentHelper) Then
                                    myPassInfo.BulkValues.RecordsUpdated += 1
                                Else
                                    myPassInfo.BulkValues.RecordsSkipped += 1
                                End If
                                ' Example: with the window opened at second 0, a row that finishes
                                ' at second 31 saves the counters and restarts the window; rows
                                ' that finish before second 30 only add to the counters.
                                If (Now > dateTime.AddSeconds(30)) Then
                                    dateTime = Now
                                    DoUpdateWithoutDisplay(helpReassignRqst.Table)
                                End If
                            End While
                        End Using
                    End Using
                End With

                'Update Reassign Request Status
                myPassInfo.BulkValues.Status = DTO.Table.SwitchRequest.ProcessStatus.Completed
                ' Completed is saved once the reader is exhausted, together with the final updated
                ' and skipped counts.
                DoUpdateWithoutDisplay(helpReassignRqst.Table)
            Next
        Finally
            ' Runs even when a request stops midway, so the connection is closed in every case; a
            ' request stopped here keeps the InProcess status saved earlier.
            dispInit.Fill_CloseInternalConnection(cnn)
            If myPassInfo IsNot Nothing Then
                ' PassInfo's helpers are disposed only when PassInfo was constructed; if loading
                ' the requests fails first, myPassInfo is still Nothing.
                DirectCast(myPassInfo.AssignedAccountDeleteHelper, IDisposable).Dispose()
                DirectCast(myPassInfo.billedAssignmentSetMainHelper, IDisposable).Dispose()
                DirectCast(myPassInfo.setMainHelper, IDisposable).Dispose()
                DirectCast(myPassInfo.circuitHelper, IDisposable).Dispose()
                DirectCast(myPassInfo.segmentHelper, IDisposable).Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Pending means Status equals notApplicable. Ascending Date_time processes requests in the
    ''' order they arrived.
    ''' </summary>
    Private Function ReassignAccountsFromService_GetReassignRequests() As DataTable
        ' Builds SELECT * ... WHERE Status = NotExecuted ORDER BY Date_time; the status goes in as
        ' a Byte parameter rather than as literal text.
        Dim schBilledAssignmentAccountsReassignRequest As New BilledAssignmentAccountsReassignRequest
        Dim daoHelper As New DAOHelper
        With New DAOHelper.DAOCommandBuilder(daoHelper)
            .AddRawSQLText("SELECT * FROM ")
            .AddRawSQLText(schBilledAssignmentAccountsReassignRequest.TableName)
            .AddRawSQLText(" WHERE ")
            .AddSQLExpression(schBilledAssignmentAccountsReassignRequest.Fn(BilledAssignmentAccountsReassignRequest.Fields.Status), "=", DTO.Table.SwitchRequest.ProcessStatus.NotExecuted, System.Data.DbType.Byte)
            .AddRawSQLText(" ORDER BY ")
            .AddRawSQLText(schBilledAssignmentAccountsReassignRequest.Fn(BilledAssignmentAccountsReassignRequest.Fields.Date_time))
            Using cmd As DbCommand = .BuildDbCommand(True)
                ReassignAccountsFromService_GetReassignRequests = daoHelper.FillDataTable(cmd, schBilledAssignmentAccountsReassignRequest.TableName)
            End Using
        End With
    End Function

    ''' <summary>
    ''' Reassigns the billed assignment on the reader's current row. It returns False, changing
    ''' nothing, only when a new end date is given and falls before the new start date. Otherwise it
    ''' rewrites the account history and, for requests with a new site, updates the organization on
    ''' the linked item.
    ''' </summary>
    Private Function ReassignAccounts_SingleRec(ByVal myPassInfo As PassInfo,
                                                ByVal billedAssignmentSetMainHelper As SystemHelper.Accounting.BilledAssignmentSetMainHelper,
                                                ByVal setMainHelper As SystemHelper.Accounting.SetMainHelper,
                                                ByVal billedAssignmentCircuitAssocHelper As BilledAssignmentCircuitAssocHelper,
                                                ByVal circuitHelper As CircuitHelper,
                                                ByVal billedAssignmentSegmentAssocHelper As BilledAssignmentSegmentAssocHelper,
                                                ByVal segmentHelper As SegmentHelper) As Boolean

        'Accounts History
        Dim helpSchAccounts As Account = ReassignAccounts_SingleRec_GetAccounts(myPassInfo)
        'Actual Start Date
        Dim dateActualStartDate As Date = ReassignAccounts_SingleRec_GetActualStartDate(myPassInfo, helpSchAccounts)
        ' Old accounts end the day before the new one starts, so the intervals meet without
        ' overlap: a new start on day 15 gives an old end on day 14.
        Dim dateOldAcctActualEndDate As Date = DateAdd(DateInterval.Day, -1, dateActualStartDate)
        'Validate New End Dates
        If (myPassInfo.BulkValues.NewBillingEndDate IsNot Nothing) AndAlso (dateActualStartDate > myPassInfo.BulkValues.NewBillingEndDate) Then
            ' Example: a start on day 10 with an end on day 5 is skipped; an equal start and end
            ' passes as a one-day range. A missing end date never skips.
            Return False
        End If

        'Adjust Accounts to new BillingAccount
        ReassignAccounts_SingleRec_AdjustAccountRecords(myPassInfo, helpSchAccounts, dateOldAcctActualEndDate, dateActualStartDate)

        'Update Organization on SetMain when TO request is created and original request completes
        If m_IsReassignedRequest Then
            ReassignAccounts_SingleRec_UpdateSetMainOrg(myPassInfo, billedAssignmentSetMainHelper, setMainHelper, billedAssignmentCircuitAssocHelper, circuitHelper, billedAssignmentSegmentAssocHelper, segmentHelper)
        End If


        Return True

    End Function

    ''' <summary>
    ''' Rewrites the history rows from GetAccounts in memory and saves them with one update at the
    ''' end, so trims, deletions, copies and the new account reach the database together.
    ''' </summary>
    Private Sub ReassignAccounts_SingleRec_AdjustAccountRecords(ByVal myPassInfo As PassInfo, ByVal helpSchAccounts As Account, ByVal oldAcctActualEndDate As Date, ByVal actualStartDate As Date)
        'Adjust the end dates of the existing account records
        Dim accountCollection As List(Of DataRow) = ADOMod.DataRowsToList(helpSchAccounts.Table)
        For Each accountRow As DataRow In accountCollection
            Dim acctValues As Account.FieldValueClass = helpSchAccounts.GetRowValues(accountRow)
            'Check to see if the service change affects the "billing" intervals    
            If Not IsAccountHistoryAffected(myPassInfo, acctValues) Then Continue For
            'When the ChargeType field is specified for reassign create a copy of the original account and attribute it to the specified charge type.
            If myPassInfo.BulkValues.NewChargeType <> DTO.Table.BilledAssignmentAccounts.ChargeType.All_Charges Then
                If acctValues.ChargeType = DTO.Table.BilledAssignmentAccounts.ChargeType.All_Charges Then
                    ReassignAccounts_SingleRec_CopyAccount(acctValues, helpSchAccounts, myPassInfo, actualStartDate)
                End If
            End If
            ' A row starting after the old end date would be empty once trimmed, so it is deleted.
            ' Example: with the old end on day 14, a row starting on day 20 is deleted, an
            ' open-ended row starting on day 3 gets end day 14, and a row already ending on day 10
            ' is left as is.
            If acctValues.BillingStartDate > oldAcctActualEndDate Then
                acctValues.DataRow.Delete()
            ElseIf (acctValues.BillingEndDate Is Nothing OrElse acctValues.BillingEndDate > oldAcctActualEndDate) Then
                acctValues.BillingEndDate = oldAcctActualEndDate
            End If
        Next

        'Create new Account Records
        ReassignAccounts_SingleRec_CreateAccount(myPassInfo, helpSchAccounts, actualStartDate)

        'Update Accounts
        DoUpdateWithoutDisplay(helpSchAccounts.Table)
    End Sub

    ''' <summary>
    ''' Creates the split rows for an all-charges account. Call and recurring charges get a row
    ''' every time, and directory-line charges only when the request parameters select Number items;
    ''' each is skipped when it equals the charge type being moved.
    ''' </summary>
    Private Sub ReassignAccounts_SingleRec_CopyAccount(ByVal acctValues As Account.FieldValueClass,
                                                       ByVal helpSchAccounts As Account,
                                                       ByVal myPassInfo As PassInfo,
                                                       ByVal actualStartDate As Date)

        'Copy Account for each charge type
        Dim excludedChargeType As DTO.Table.BilledAssignmentAccounts.ChargeType = myPassInfo.BulkValues.NewChargeType

        ReassignAccounts_SingleRec_CopyAccount_Create(acctValues, helpSchAccounts, excludedChargeType, DTO.Table.BilledAssignmentAccounts.ChargeType.Call_Charges, actualStartDate)
        ReassignAccounts_SingleRec_CopyAccount_Create(acctValues, helpSchAccounts, excludedChargeType, DTO.Table.BilledAssignmentAccounts.ChargeType.Recurring_Charges, actualStartDate)
        'Number
        If InStr(myPassInfo.BulkValues.ReassignParameters, "Item_Type:(=""Number"")") > 0 Then
            ' The check is a plain substring match on the stored parameter text, so the filter
            ' must appear in exactly that form.
            ReassignAccounts_SingleRec_CopyAccount_Create(acctValues, helpSchAccounts, excludedChargeType, DTO.Table.BilledAssignmentAccounts.ChargeType.DirectoryLineCharge, actualStartDate)
        End If

    End Sub

    ''' <summary>
    ''' Adds one copy of the source row for chargeType, unless that is the charge type being moved,
    ''' which the new account row covers.
    ''' </summary>
    Private Sub ReassignAccounts_SingleRec_CopyAccount_Create(ByVal acctValues As Account.FieldValueClass,
                                                              ByVal helpSchAccounts As Account,
                                                              ByVal excludedChargeType As DTO.Table.BilledAssignmentAccounts.ChargeType,
                                                              ByVal chargeType As DTO.Table.BilledAssignmentAccounts.ChargeType,
                                                              ByVal actualStartDate As Date)

        If chargeType <> excludedChargeType Then

            helpSchAccounts.NewRow()
            ' Copies every column, including billing end date and billing account, so the copy
            ' keeps the original account's assignment; only the GUID, charge type and start date
            ' are replaced afterwards.
            For Each accountCol As DataColumn In helpSchAccounts.Table.Columns
                helpSchAccounts.Values.DataRow(accountCol) = acctValues.DataRow(accountCol)
            Next
            helpSchAccounts.Values.GUID = Guid.NewGuid
            helpSchAccounts.Values.ChargeType = chargeType
            ' The copy starts where the new account starts, while the original is trimmed to end
            ' the day before.
            helpSchAccounts.Values.BillingStartDate = actualStartDate

            helpSchAccounts.AddCurrentRow()


        End If
    End Sub

    ''' <summary>
    ''' Adds the replacement account row for the target billing account and the current billed
    ''' assignment. With no target billing account it adds nothing, so the request only closes the
    ''' existing rows.
    ''' </summary>
    Private Sub ReassignAccounts_SingleRec_CreateAccount(ByVal myPassInfo As PassInfo, ByVal helpSchAccounts As Account, ByVal actualStartDate As Date)

        If myPassInfo.BulkValues.NewBillingAccountGUID = Guid.Empty Then Return
        helpSchAccounts.NewRow()

        helpSchAccounts.Values.GUID = Guid.NewGuid
        helpSchAccounts.Values.BilledAssignmentGUID = myPassInfo.BilledAssignmentGuid
        helpSchAccounts.Values.ChargeType = myPassInfo.BulkValues.NewChargeType

        helpSchAccounts.Values.SiteGUID = myPassInfo.BulkValues.NewSiteGUID
        helpSchAccounts.Values.SubscriberGUID = myPassInfo.BulkValues.NewSubscriberGUID
        helpSchAccounts.Values.OrganizationGUID = myPassInfo.BulkValues.NewOrganizationGUID
        helpSchAccounts.Values.BillingAccountGUID = myPassInfo.BulkValues.NewBillingAccountGUID

        helpSchAccounts.Values.BillingStartDate = actualStartDate
        ' A Nothing end date leaves the new account open-ended.
        helpSchAccounts.Values.BillingEndDate = myPassInfo.BulkValues.NewBillingEndDate

        helpSchAccounts.AddCurrentRow()
    End Sub

    ''' <summary>
    ''' The actual start date is the request's new billing start date; the accounts argument is not
    ''' read.
    ''' </summary>
    Private Function ReassignAccounts_SingleRec_GetActualStartDate(ByVal myPassInfo As PassInfo, ByVal helpSchAccounts As Account) As Date
        Return myPassInfo.BulkValues.NewBillingStartDate
    End Function

    ''' <summary>
    ''' A zero charge type on either side matches any type; otherwise the row is affected only when
    ''' its type equals the requested one. Example: a request for recurring charges skips a
    ''' call-charges row and leaves it untouched.
    ''' </summary>
    Private Function IsAccountHistoryAffected(ByVal myPassInfo As PassInfo, ByVal acctValues As Account.FieldValueClass) As Boolean
        Dim newChargeType As DTO.Table.BilledAssignmentAccounts.ChargeType = myPassInfo.BulkValues.NewChargeType
        If newChargeType <> 0 Then
            If acctValues.ChargeType <> 0 Then
                If acctValues.ChargeType <> newChargeType Then
                    Return False
                End If
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Loads the current billed assignment's account rows that are still open on or after the new
    ''' start date, meaning the end date is null or not before it. Rows that ended earlier are
    ''' history that the request leaves alone.
    ''' </summary>
    Private Function ReassignAccounts_SingleRec_GetAccounts(ByVal myPassInfo As PassInfo) As Account
        Dim billedAssignmentGuid As Guid = myPassInfo.BilledAssignmentGuid
        Dim schBilledAssignmentAssetsHistory As New BilledAssignmentAccounts

        Dim sg As New Search.Group(Search.SearchOperator.[AND])

        sg.AddItemToSearch( _
            New Search.Item(schBilledAssignmentAssetsHistory.Fn(BilledAssignmentAccounts.Fields.BilledAssignmentGUID) _
            , "=", billedAssignmentGuid, System.Data.DbType.Guid))

        Dim sgDate As New Search.Group(Search.SearchOperator.Or)
        Dim accountBillingEnd As String = schBilledAssignmentAssetsHistory.Fn(BilledAssignmentAccounts.Fields.Billing_End_Date)
        sgDate.AddItemToSearch(New Search.Item(accountBillingEnd, " IS ", DBNull.Value, System.Data.DbType.Date))
        sgDate.AddItemToSearch(New Search.Item(accountBillingEnd, ">=", myPassInfo.BulkValues.NewBillingStartDate, System.Data.DbType.Date))
        sg.AddGroupToSearch(sgDate)


        ' All columns are selected so that CopyAccount_Create can duplicate every field.
        Dim dt As DataTable = DoSelectWithoutDisplay(schBilledAssignmentAssetsHistory.TableName, _
                                           sg, , , 0, "*")
        ReassignAccounts_SingleRec_GetAccounts = New Account(schBilledAssignmentAssetsHistory, dt)
    End Function

    ''' <summary>
    ''' Runs only when the setting "Fill Organization from Call Accounts" parses as True, with an
    ''' unset or unparsable value falling back to False, and only when the request moves all or
    ''' recurring charges. The new organization is written to the first linked item found, checked
    ''' in the order set, circuit, segment. If none is linked, nothing changes.
    ''' </summary>
    Private Sub ReassignAccounts_SingleRec_UpdateSetMainOrg(ByVal myPassInfo As PassInfo,
                                                            ByVal billedAssignmentSetMainHelper As BilledAssignmentSetMainHelper,
                                                            ByVal setMainHelper As SetMainHelper,
                                                            ByVal billedAssignmentCircuitAssocHelper As BilledAssignmentCircuitAssocHelper,
                                                            ByVal circuitHelper As CircuitHelper,
                                                            ByVal billedAssignmentSegmentAssocHelper As BilledAssignmentSegmentAssocHelper,
                                                            ByVal segmentHelper As SegmentHelper)
        If ConvHelper.TryBoolean(SystemSettings.GetSystemSetting("Fill Organization from Call Accounts"), False) Then
            If myPassInfo.BulkValues.NewChargeType = DTO.Table.BilledAssignmentAccounts.ChargeType.All_Charges OrElse myPassInfo.BulkValues.NewChargeType = DTO.Table.BilledAssignmentAccounts.ChargeType.Recurring_Charges Then
                Dim organizationGuid As Guid = myPassInfo.BulkValues.NewOrganizationGUID
                Dim billedAssignmentGuid As Guid = myPassInfo.BilledAssignmentGuid
                Dim rowGuid As Guid

                rowGuid = GuidHelper.ObjectToGuid(billedAssignmentSetMainHelper.SelectSetMainGUID(billedAssignmentGuid))
                If Not (rowGuid = Guid.Empty) Then
                    setMainHelper.UpdateSetMain(rowGuid, organizationGuid)
                Else
                    rowGuid = GuidHelper.ObjectToGuid(billedAssignmentCircuitAssocHelper.SelectCircuitGUID(billedAssignmentGuid))
                    If Not (rowGuid = Guid.Empty) Then
                        circuitHelper.UpdateCircuit(rowGuid, organizationGuid)
                    Else
                        rowGuid = GuidHelper.ObjectToGuid(billedAssignmentSegmentAssocHelper.SelectSegmentGUID(billedAssignmentGuid))
                        If Not (rowGuid = Guid.Empty) Then
                            segmentHelper.UpdateSegment(rowGuid, organizationGuid)
                        End If
                    End If
                End If
            End If
        End If


    End Sub

#End Region 'Init

#Region "Definition"


    ''' <summary>
    ''' Per-run state shared by the steps: the current request's field values, the reader positioned
    ''' on the current billed assignment, and helpers built against the owning DAO.
    ''' </summary>
    Private Class PassInfo
        Public ReadBulkAssignedAccountChange As DbDataReader
        Public BulkValues As BulkAccountReassignment.FieldValueClass

        ''' <summary>
        ''' Used only to resolve the BilledAssignmentGUID column name in the reader.
        ''' </summary>
        Private m_schBulkAssignedAccountChangeView As New Common.Schema.View.BulkAssignedAccountChange

        Public Sub New(ByVal p_base As DAOBase)
            m_billDateHelper = New SystemHelper.Accounting.LastBillDateHelper(p_base)
            m_assnAcctDeleteHelper = New SystemHelper.Accounting.BilledAssignmentAccountDeleteHelper(p_base)
            m_billedAssignmentSetMainHelper = New BilledAssignmentSetMainHelper(p_base)
            m_setMainHelper = New SetMainHelper(p_base)
            m_circuitHelper = New CircuitHelper(p_base)
            m_segmentHelper = New SegmentHelper(p_base)

        End Sub

        ''' <summary>
        ''' Read from the reader's current row on each access, so it is valid only while the reader
        ''' sits on a row, and it changes as the reader advances.
        ''' </summary>
        Public ReadOnly Property BilledAssignmentGuid() As Guid
            Get
                Dim fieldBilledAssignmentGuid As String = m_schBulkAssignedAccountChangeView.Fn(Common.Schema.View.BulkAssignedAccountChange.Fields.BilledAssignmentGUID)
                Return GuidHelper.ObjectToGuid(ReadBulkAssignedAccountChange(fieldBilledAssignmentGuid))
            End Get
        End Property

        Private m_billDateHelper As SystemHelper.Accounting.LastBillDateHelper
        Public ReadOnly Property BillDateHelper() As SystemHelper.Accounting.LastBillDateHelper
            Get
                Return m_billDateHelper
            End Get
        End Property

        Private m_assnAcctDeleteHelper As SystemHelper.Accounting.BilledAssignmentAccountDeleteHelper
        Public ReadOnly Property AssignedAccountDeleteHelper() As SystemHelper.Accounting.BilledAssignmentAccountDeleteHelper
            Get
                Return m_assnAcctDeleteHelper
            End Get
        End Property

        Private m_billedAssignmentSetMainHelper As BilledAssignmentSetMainHelper
        Public ReadOnly Property billedAssignmentSetMainHelper() As BilledAssignmentSetMainHelper
            Get
                Return m_billedAssignmentSetMainHelper
            End Get
        End Property

        Private m_setMainHelper As SetMainHelper
        Public ReadOnly Property setMainHelper() As SetMainHelper
            Get
                Return m_setMainHelper
            End Get
        End Property

        Private m_circuitHelper As CircuitHelper
        Public ReadOnly Property circuitHelper() As CircuitHelper
            Get
                Return m_circuitHelper
            End Get
        End Property

        Private m_segmentHelper As SegmentHelper
        Public ReadOnly Property segmentHelper() As SegmentHelper
            Get
                Return m_segmentHelper
            End Get
        End Property

    End Class

#End Region 'Definition

End Class
