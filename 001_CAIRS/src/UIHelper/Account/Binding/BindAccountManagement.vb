Imports CAIRS.ControlUtilities
Imports CAIRS.UIHelper.General.Dropdown
Imports Microsoft.SqlServer.MessageBox
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Display
Imports Properties = Unique.CAIRS.Common.Display.Properties
Imports Unique.CAIRS.Common.Helpers.Utility.Billing
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.Helpers
Imports Unique.CAIRS.Common.Schema.Utility
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CoreBase
Imports Unique.CoreBase.Binding.ADONet
Imports Unique.CoreBase.Binding.ADONet.Tools
Imports Unique.CoreBase.Binding.ADONet.Tools.ChangeManager
Imports Unique.CoreBase.Binding.General
Imports Unique.CoreBase.Root.Events
Imports Unique.Framework
Imports Unique.Utilities

Namespace UIHelper.Account.Binding
''' <summary>
''' Handles the binding of accounting entry (account manager) data.
''' </summary>
''' <remarks>Must have a parent table with a guid for its primary key field that is the linking field to this accounting entry table</remarks>
Public Class BindAccountManagement

    Inherits DataSourceManager

#Region "Declarations"
    Public Sub New()
        MyBase.New("Assigned Accounts")
        Initialize()
    End Sub

    Protected Sub New(ByVal p_friendlyDataName As String)
        MyBase.New(p_friendlyDataName)
        Initialize()
    End Sub

    Private WithEvents m_dataSource As AccountManagementFilteredDataSet

    Protected ReadOnly Property AccountBaseDataSource As AccountManagementFilteredDataSet
        Get
            Return m_dataSource
        End Get
    End Property

    ''' <summary>
    ''' Override to supply a derived data set; all rows are bound before it is returned.
    ''' </summary>
    Protected Overridable Function CreateAccountBaseDataSource() As AccountManagementFilteredDataSet
        Dim newData As AccountManagementFilteredDataSet = New AccountManagementFilteredDataSet(DsData)

        newData.BindAllRows()

        Return newData
    End Function

    ''' <summary>
    ''' Sealed so subclasses customize through CreateAccountBaseDataSource. m_dataSource must be
    ''' assigned here because the row and date handlers iterate over it.
    ''' </summary>
    Protected NotOverridable Overrides Function CreateBindingObject() As FilteredDatasetBase(Of FilteredRow)
        m_dataSource = CreateAccountBaseDataSource()
        m_dataSource.BilledAssignmentGuid = m_billedAssignmentGuid
        Return m_dataSource
    End Function

    Protected Property SchAccount As BilledAssignmentAccounts


    ''' <summary>
    ''' Handles setting up values before Load().
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Initialize()
        ' Runs from both constructors and again after every successful load, so all per-load state
        ' is reset here.
        SchAccount = New BilledAssignmentAccounts()

        m_lastAccountValues = New LastValuesList(Of Guid, RecordLastValues)
        m_lastOrgValues = New LastValuesList(Of Guid, RecordLastValues)
        m_lastSubscriberValues = New LastValuesList(Of Guid, RecordLastValues)

        m_isInitialOrgDropdownLoaded = False
    End Sub

    ''' <summary>
    ''' Checks the values of account table to see if they pass validation
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ValidateData()
        ' Validates every row of the primary table in one pass.
        Dim currentTable As DataTable = PrimaryDataTable
        Dim helperAccount As Unique.CAIRS.Common.Helpers.Table.BilledAssignment.Account = New Unique.CAIRS.Common.Helpers.Table.BilledAssignment.Account(currentTable)
        Dim fvcs As List(Of Unique.CAIRS.Common.Helpers.Table.BilledAssignment.Account.FieldValueClass) = helperAccount.GetAllRowValues()
        Dim validationTab As New AccountManagementValidation(Of Unique.CAIRS.Common.Helpers.Table.BilledAssignment.Account.FieldValueClass)
        validationTab.ValidateData(fvcs)
    End Sub

#Region "Standard Row Event Helpers"
    Private Function GetListHelperForTargetRow(relatedDataRow As DataRow) As Unique.CAIRS.Common.Helpers.Table.BilledAssignment.Account
        Dim helperAccount As Unique.CAIRS.Common.Helpers.Table.BilledAssignment.Account = New Unique.CAIRS.Common.Helpers.Table.BilledAssignment.Account(relatedDataRow.Table)
        'set row so we call the process to accumulate the row values
        helperAccount.CurrentRow = relatedDataRow
        Return helperAccount
    End Function

    Protected Function GetListHelperForTargetRow(targetRow As ITargetRow) As Unique.CAIRS.Common.Helpers.Table.BilledAssignment.Account
        Dim scanUtil As New WinGridUtility.UltraGridHelper()
        Return GetListHelperForTargetRow(WinGridUtility.UltraGridHelper.ListObjectRelatedDataRow(targetRow.ListObject, True))
    End Function

    'Event fired after the standard set of actions have taken place after a targetcell has been updated
    Public Event AfterAccountManagementTargetCellUpdate(sender As Object, e As TargetCellUpdatedEventArgs)

    ''' <summary>
    ''' Called after Targetcell Value has been updated but still in edit mode. 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BindAccountManagement_AfterTargetCellUpdate(sender As Object, e As TargetCellUpdatedEventArgs) Handles Me.AfterTargetCellUpdate
        ' The row can be disposed by the time the event runs; in that case nothing is cleared or
        ' queried for it.
        If e.TargetRow.IsDisposed Then Exit Sub

        Dim helpAccount As Unique.CAIRS.Common.Helpers.Table.BilledAssignment.Account = GetListHelperForTargetRow(e.TargetRow)

        Dim suppressStandardActions As Boolean = False
        Dim clearOrganization As Boolean = False
        Dim clearAccount As Boolean = False
        Dim clearSubscriber As Boolean = False

        Select Case e.ColumnName
            Case helpAccount.SchemaRef.Fn(BilledAssignmentAccounts.Fields.SiteGUID)
                'reset the other fields
                clearOrganization = True
                clearAccount = True
                clearSubscriber = True
            Case helpAccount.SchemaRef.Fn(BilledAssignmentAccounts.Fields.OrganizationGUID)
                ' When organizations are filtered by account, the organization is derived from the
                ' chosen account, so the account stays. Otherwise the account list depends on the
                ' organization and the account is cleared.
                clearAccount = Not IsOrganizationFilteredByAccount()
            Case helpAccount.SchemaRef.Fn(BilledAssignmentAccounts.Fields.BillingAccountGUID)
                BindAccountManagement_AfterTargetCellUpdate_AccountNumber(e, helpAccount)
            Case helpAccount.SchemaRef.Fn(BilledAssignmentAccounts.Fields.SubscriberGUID)
                clearAccount = True
            Case helpAccount.SchemaRef.Fn(BilledAssignmentAccounts.Fields.ChargeType)
                'must clear this out since we only allow displaying one at a time
                clearAccount = True
            Case Else
                ' Other columns skip clearing and dropdown refreshes, but the start and end date
                ' rules below still run.
                suppressStandardActions = True
        End Select

        'Suppress custom actions of the dropdown controls
        If Not suppressStandardActions Then
            'now perform any actions common to both edit and new
            If clearOrganization Then
                helpAccount.Values.OrganizationGUID = Guid.Empty
            End If
            If clearSubscriber Then
                helpAccount.Values.SubscriberGUID = Guid.Empty
            End If
            If clearAccount Then
                helpAccount.Values.BillingAccountGUID = Guid.Empty
            End If
            'Update values so new account information is passed to UpdateDropdown command
            UpdateAccountDropdownIfNeeded(e.TargetRow, True)
            UpdateOrganizationDropdownIfNeeded(e.TargetRow, True)
            UpdateSubscriberDropdownIfNeeded(e.TargetRow, True)
        End If

        'Update starts / ends when necessary 
        BindAccountManagement_AfterTargetCellUpdate_AutoUpdateStartAndEndDates(sender, e)

        'Let handlers of this event custom update values on the calling table
        RaiseEvent AfterAccountManagementTargetCellUpdate(sender, e)
    End Sub

    ''' <summary>
    ''' After TargetCellUpdated, Update account start and ends to meet business requirements.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BindAccountManagement_AfterTargetCellUpdate_AutoUpdateStartAndEndDates(sender As Object, e As TargetCellUpdatedEventArgs)
        'If update occurs in code that also updates its begin and end date - exit this logic generate desired behavior.
        If e.TargetRow.InCodeValueUpdate Then Exit Sub

        AutoUpdateStartAndEndDates(e.TargetRow, e.ColumnName)
    End Sub

    ''' <summary>
    ''' Update account start and ends to meet business requirements.
    ''' </summary>
    ''' <param name="targetRow"></param>
    ''' <param name="columnName"></param>
    ''' <remarks></remarks>
    Private Sub AutoUpdateStartAndEndDates(targetRow As ITargetRow, Optional columnName As String = Nothing)
        ' Normalised so the comparisons below never see Nothing. Called with no column name, the
        ' row is treated as changed somewhere other than its start date.
        If String.IsNullOrEmpty(columnName) Then columnName = String.Empty

        Dim chargeTypeFn As String = BilledAssignmentAccounts.Fields.ChargeType.ToString()
        Dim updatedChargeTypeByte As Byte? = ConvHelper.TryByte(targetRow.Value(chargeTypeFn))
        ' Rows without a charge type get no date handling.
        If Not updatedChargeTypeByte.HasValue Then Exit Sub
        Dim startDateFn As String = BilledAssignmentAccounts.Fields.Billing_Start_Date.ToString()
        Dim updatedStartDate As Date? = ConvHelper.TryDate(targetRow.Value(startDateFn))
        'Set the start Date to today if Charge type changed and not start date column was not the one updated
        If updatedStartDate.HasValue AndAlso Not columnName = startDateFn Then Exit Sub
        ' For edits to other columns, only an empty start date reaches here, and it defaults to
        ' today. When the start date column itself was edited, the entered value is kept, and
        ' clearing it skips the closing loop below.
        If columnName <> startDateFn Then
            updatedStartDate = DateTime.Now.Date
            targetRow.Value(startDateFn) = updatedStartDate
        End If

        'set the end date if needed
        If updatedStartDate.HasValue Then
            For Each currentRow In m_dataSource
                'Iterating through all the rows of BilledAssignment start and end date fields so we can shorten open periods to be in line with changes in the active row. 
                If IsSameRow(currentRow, targetRow) Then Continue For
                Dim currentRowChargeTypeByte As Byte? = ConvHelper.TryByte(currentRow.Value(chargeTypeFn))
                If Not currentRowChargeTypeByte.HasValue Then Continue For
                Dim currentRowEndDate As Date? = ConvHelper.TryDate(currentRow.Value(BilledAssignmentAccounts.Fields.Billing_End_Date.ToString()))
                Dim currentRowStartDate As Date? = ConvHelper.TryDate(currentRow.Value(BilledAssignmentAccounts.Fields.Billing_Start_Date.ToString()))
                ' A charge type byte of 0 on the edited row closes open rows of every charge type.
                ' Otherwise only rows with the same charge type are touched.
                If (currentRowChargeTypeByte.Value = updatedChargeTypeByte.Value OrElse updatedChargeTypeByte.Value = 0) Then
                    'If start date got changed => Any row without an end date => End date = Newly changed start date - 1 day.
                    If Not currentRowEndDate.HasValue AndAlso currentRowStartDate.HasValue AndAlso currentRowStartDate.Value < updatedStartDate.Value Then
                        currentRow.Value(BilledAssignmentAccounts.Fields.Billing_End_Date.ToString()) = DateAdd(DateInterval.Day, -1, updatedStartDate.Value)
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Return true/false if row passed in is the same one as another row.
    ''' </summary>
    ''' <param name="x"></param>
    ''' <param name="y"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IsSameRow(x As IUpdatableRow, y As IUpdatableRow) As Boolean
        ' Rows are matched by their GUID column, which must hold a Guid in both rows or the cast
        ' throws.
        Return DirectCast(x.Value("GUID"), Guid) = DirectCast(y.Value("GUID"), Guid)
    End Function

    ''' <summary>
    ''' After TargetCellUpdated, set the organization from the selected account if the targetcell fn is Account Number.
    ''' </summary>
    ''' <param name="e"></param>
    ''' <param name="helpAccount"></param>
    ''' <remarks></remarks>
    Private Sub BindAccountManagement_AfterTargetCellUpdate_AccountNumber(e As TargetCellUpdatedEventArgs, helpAccount As Unique.CAIRS.Common.Helpers.Table.BilledAssignment.Account)
        'since we never want to show the account number to the user, when displaying on the screen, just set 
        'the organization (note that if we have a billing account) we MUST have an organization guid
        If Not IsOrganizationFilteredByAccount() Then Exit Sub
        ' Nothing is copied when the selection has no dropdown row behind it.
        If e.RelatedDropdownData Is Nothing Then Exit Sub

        'add the other field to the dropdown too
        Dim acFn As String = BilledAssnGeneralDrop.Fields.Organization.ToString()
        ' The organization is taken from the chosen account's dropdown row and shown as a one-item
        ' list, so the cell displays its name without another query. Rows without that column are
        ' left unchanged.
        If e.RelatedDropdownData.HasColumn(acFn) Then
            Dim selectedText As String = StringManip.ObjectToString(e.RelatedDropdownData.GetValue(BilledAssnGeneralDrop.Fields.Organization.ToString()))

            Dim selectedGuid As Guid = GuidHelper.ObjectToGuid(e.RelatedDropdownData.GetValue(acFn))
            'now fill in the other dropdown
            UpdateDropdownWithSingleValue(e.TargetRow, helpAccount.SchemaRef.Fn(BilledAssignmentAccounts.Fields.OrganizationGUID), selectedGuid, selectedText)

            'set the org guid for later edits
            helpAccount.Values.OrganizationGUID = selectedGuid

        End If
    End Sub

    'variable for keeping track of rows pending an update
    Private m_lastAccountValues As LastValuesList(Of Guid, RecordLastValues)
    ''' <summary>
    ''' Checks to see if dropdown data changes are needed. If so, the dropdown is updated asynchronously.
    ''' </summary>
    ''' <param name="targetRow"></param>
    ''' <remarks></remarks>
    ''' 
    Private Sub UpdateAccountDropdownIfNeeded(targetRow As ITargetRow, needFullDropdown As Boolean)
        Dim listItemHelper As Unique.CAIRS.Common.Helpers.Table.BilledAssignment.Account = GetListHelperForTargetRow(targetRow)

        ' This is a snapshot of the row values that drive this dropdown, keyed by row GUID. An
        ' identical snapshot means the same query is already queued or done.
        Dim lastValues = RecordLastValues.NewForAccount(listItemHelper.Values, needFullDropdown)
        If m_lastAccountValues.ValuesMatch(listItemHelper.Values.GUID, lastValues) Then
            'This Dropdown update SHOULDN'T be called
            Exit Sub
        End If

        'set the wait indicator
        Dim cmd As UpdateDropdownCommand = New UpdateDropdownCommand(targetRow, "account number")

        SetLoadingIndicatorInTargetDropdownForCell(targetRow, listItemHelper.SchemaRef.Fn(BilledAssignmentAccounts.Fields.BillingAccountGUID))

        'figure out what and how to update in the account, then add the command and set the values,. This
        'will vary based on the row event type
        AddHandler cmd.AsyncCommandEnded, AddressOf UpdateDropdownAccountNumber_AfterLoad

        'remember we have queued this task
        m_lastAccountValues.UpdateValues(listItemHelper.Values.GUID, lastValues)
        SetDropdownParameters(cmd, listItemHelper, listItemHelper.SchemaRef.Fn(BilledAssignmentAccounts.Fields.BillingAccountGUID), needFullDropdown)
        'execute the command (async)
        CoreExecutionManager.RunCommandWithNotification(cmd)

    End Sub

    Private Sub UpdateDropdownAccountNumber_AfterLoad(sender As Object, e As TransferEventArgs)
        ' Each command's handler is removed when it fires, so one command triggers exactly one
        ' update.
        RemoveHandler e.TransferCommand.AsyncCommandEnded, AddressOf UpdateDropdownAccountNumber_AfterLoad
        Dim rowCommand As UpdateDropdownCommand = CType(e.TransferCommand, UpdateDropdownCommand)

        UpdateDropdown__AfterLoad_DoUpdateForCell(rowCommand, SchAccount.Fn(BilledAssignmentAccounts.Fields.BillingAccountGUID))
        UpdateDropdown__AfterLoad_UpdateMasterColumnDropdown(rowCommand.TargetRow, SchAccount.Fn(BilledAssignmentAccounts.Fields.BillingAccountGUID))

    End Sub

    ''' <summary>
    ''' Org Dropdown should only be updated once ever unless we are filtering them by the account. Used when loading accounts
    ''' only want to load organizations from BAC if its the initial load. Otherwise every load that just retrieves all 
    ''' organizations not in BAC just so that they are not filtered by account which is pretty pointless.
    ''' </summary>
    ''' <remarks></remarks>
    Private m_isInitialOrgDropdownLoaded As Boolean

    ''' <summary>
    ''' Checks to see if dropdown data changes are needed. If so, the dropdown is updated asynchronously.
    ''' </summary>
    ''' <param name="targetRow"></param>
    ''' <remarks></remarks>
    Private m_lastOrgValues As LastValuesList(Of Guid, RecordLastValues)
    Private Sub UpdateOrganizationDropdownIfNeeded(targetRow As ITargetRow, needFullDropdown As Boolean)
        'If we are not filtering our orgs by billing accounts we do not need to reload this dropdown at all
        If Not IsOrganizationFilteredByAccount() AndAlso m_isInitialOrgDropdownLoaded Then
            Exit Sub
        End If

        'need to make sure to set to true if we will pass the condition
        If needFullDropdown Then m_isInitialOrgDropdownLoaded = True

        Dim listItemHelper As Unique.CAIRS.Common.Helpers.Table.BilledAssignment.Account = GetListHelperForTargetRow(targetRow)

        Dim lastValues = RecordLastValues.NewForOrganization(listItemHelper.Values, needFullDropdown)
        If m_lastOrgValues.ValuesMatch(listItemHelper.Values.GUID, lastValues) Then
            'this dropdown update SHOULDN"T be called
            Exit Sub
        End If

        'set the wait indicator
        Dim cmd As UpdateDropdownCommand = New UpdateDropdownCommand(targetRow, "organization")

        'I need to see if I want to filter by the accounts or not. This determines the targetfn containing the dropdown itself
        If IsOrganizationFilteredByAccount() Then
            'normal filtering, single value
            SetLoadingIndicatorInTargetDropdownForCell(targetRow, listItemHelper.SchemaRef.Fn(BilledAssignmentAccounts.Fields.OrganizationGUID))
        Else
            'set the wait indicator for the entire column, not just the activated cell
            SetLoadingIndicatorInTargetDropdownForColumn(targetRow, listItemHelper.SchemaRef.Fn(BilledAssignmentAccounts.Fields.OrganizationGUID))
        End If

        'figure out what and how to update in the account, then add the command and set the values,. This
        'will vary based on the row event type
        AddHandler cmd.AsyncCommandEnded, AddressOf UpdateOrganizationDropdown_AfterLoad

        'remember we have queued this task
        m_lastOrgValues.UpdateValues(listItemHelper.Values.GUID, lastValues)
        SetDropdownParameters(cmd, listItemHelper, listItemHelper.SchemaRef.Fn(BilledAssignmentAccounts.Fields.OrganizationGUID), needFullDropdown)
        'execute the command (async)
        CoreExecutionManager.RunCommandWithNotification(cmd)

    End Sub

    Private Sub UpdateOrganizationDropdown_AfterLoad(sender As Object, e As TransferEventArgs)
        RemoveHandler e.TransferCommand.AsyncCommandEnded, AddressOf UpdateOrganizationDropdown_AfterLoad
        Dim rowCommand As UpdateDropdownCommand = CType(e.TransferCommand, UpdateDropdownCommand)
        Dim fn As String = SchAccount.Fn(BilledAssignmentAccounts.Fields.OrganizationGUID)
        'update the control only if we have not changed the target cell
        If IsOrganizationFilteredByAccount() Then
            UpdateDropdown__AfterLoad_DoUpdateForCell(rowCommand, fn)
        Else
            UpdateDropdown__AfterLoad_DoUpdateForColumn(rowCommand, fn)
        End If

    End Sub

    ''' <summary>
    ''' Checks to see if dropdown data changes are needed. If so, the dropdown is updated asynchronously.
    ''' </summary>
    ''' <param name="targetRow"></param>
    ''' <remarks></remarks>
    Private m_lastSubscriberValues As LastValuesList(Of Guid, RecordLastValues)
    Private Sub UpdateSubscriberDropdownIfNeeded(targetRow As ITargetRow, needFullDropdown As Boolean)
        Dim listItemHelper As Unique.CAIRS.Common.Helpers.Table.BilledAssignment.Account = GetListHelperForTargetRow(targetRow)

        ' Uses the same value snapshot as the account dropdown, but keeps it in its own list so
        ' the two refreshes are tracked separately.
        Dim lastValues = RecordLastValues.NewForAccount(listItemHelper.Values, needFullDropdown)
        If m_lastSubscriberValues.ValuesMatch(listItemHelper.Values.GUID, lastValues) Then
            'we should not call this method since nothing relevant changed
            Exit Sub
        End If

        'set the wait indicator
        Dim cmd As UpdateDropdownCommand = New UpdateDropdownCommand(targetRow, "subscriber")

        SetLoadingIndicatorInTargetDropdownForCell(targetRow, listItemHelper.SchemaRef.Fn(BilledAssignmentAccounts.Fields.SubscriberGUID))

        'figure out what and how to update in the account, then add the command and set the values,. This
        'will vary based on the row event type
        AddHandler cmd.AsyncCommandEnded, AddressOf UpdateDropdownSubscriberNumber_AfterLoad

        'remember we have queued this task
        m_lastSubscriberValues.UpdateValues(listItemHelper.Values.GUID, lastValues)
        SetDropdownParameters(cmd, listItemHelper, listItemHelper.SchemaRef.Fn(BilledAssignmentAccounts.Fields.SubscriberGUID), needFullDropdown)
        'execute the command (async)
        CoreExecutionManager.RunCommandWithNotification(cmd)

    End Sub

    Private Sub UpdateDropdownSubscriberNumber_AfterLoad(sender As Object, e As TransferEventArgs)
        RemoveHandler e.TransferCommand.AsyncCommandEnded, AddressOf UpdateDropdownSubscriberNumber_AfterLoad
        Dim rowCommand As UpdateDropdownCommand = CType(e.TransferCommand, UpdateDropdownCommand)

        UpdateDropdown__AfterLoad_DoUpdateForCell(rowCommand, SchAccount.Fn(BilledAssignmentAccounts.Fields.SubscriberGUID))
        UpdateDropdown__AfterLoad_UpdateMasterColumnDropdown(rowCommand.TargetRow, SchAccount.Fn(BilledAssignmentAccounts.Fields.SubscriberGUID))

    End Sub

    'Dropdown was updated
    'This method checks the active cell to see if it need updating. This is needed since a user might have clicked on 
    'a new cell while this dropdown was fetched. We do NOT update the master dropdown list, only the active cell (and 
    'carry over to other cells if activating that cell is dropdown preloading)
    Private Sub UpdateDropdown__AfterLoad_DoUpdateForCell(rowCommand As UpdateDropdownCommand, fnToUpdate As String)
        Try
            ' A failed query throws here and is shown to the user as a dropdown load error instead
            ' of reaching the grid.
            rowCommand.ThrowErrorIfFailed()
            'make sure we are still ready to update the dropdown
            If rowCommand.TargetRow.IsDisposed Then
                Exit Sub
            End If
            'note that reason is not relevent here
            Dim updateVinArgs As UpdateTargetCellDropdownEventArgs = New UpdateTargetCellDropdownEventArgs(rowCommand.TargetRow, fnToUpdate)
            'check to see if I need to add an empty row
            updateVinArgs.DropdownData = rowCommand.GetDropdownTable(fnToUpdate)
            Dim mergeHelper As MergeDatasetWithDropdownTables = New MergeDatasetWithDropdownTables()
            ' Merges the fetched items into DsData first, because the master column update that
            ' follows in the account and subscriber handlers reads its dropdown table from DsData.
            mergeHelper.Merge(DsData, updateVinArgs.DropdownData)
            'update the active cell
            AddEmptyGuidRowToDropdownTable(updateVinArgs.DropdownData)
            TargetControl.UpdateTargetCellDropdown(Me, updateVinArgs)
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Nothing, New ApplicationException("Failed to load dropdown.", ex), ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

    'Dropdown was updated
    'This method checks the active cell to see if it need updating. This is needed since a user might have clicked on 
    'a new cell while this dropdown was fetched
    Private Sub UpdateDropdown__AfterLoad_DoUpdateForColumn(rowCommand As UpdateDropdownCommand, fnToUpdate As String)
        Try
            rowCommand.ThrowErrorIfFailed()

            'note that reason is not relevent here
            Dim updateVinArgs As UpdateTargetCellDropdownEventArgs = New UpdateTargetCellDropdownEventArgs(rowCommand.TargetRow, fnToUpdate)
            'check to see if I need to add an empty row
            updateVinArgs.DropdownData = rowCommand.GetDropdownTable(fnToUpdate)
            'update the whole column

            AddEmptyGuidRowToDropdownTable(updateVinArgs.DropdownData)

            ' When not filtered by account, the organization list is shared by the whole column.
            TargetControl.UpdateTargetColumnDropdown(Me, updateVinArgs)
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Nothing, New ApplicationException("Failed to load dropdown.", ex), ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

    Private Sub UpdateDropdown__AfterLoad_UpdateMasterColumnDropdown(targetRow As ITargetRow, fnToUpdate As String)
        Dim updateEventArgs As UpdateTargetCellDropdownEventArgs = New UpdateTargetCellDropdownEventArgs(targetRow, fnToUpdate)
        updateEventArgs.DropdownData = DsData.Tables(Properties.DropDownTableName(fnToUpdate))
        TargetControl.UpdateTargetColumnDropdown(Me, updateEventArgs)
    End Sub

    'call to update selected dropdown value immediatly without carrying out usual update processes. 
    Private Sub UpdateDropdownWithSingleValue(targetRow As ITargetRow, fnToUpdate As String, value As Guid, text As String)
        ' Builds a fresh one-row table for the cell only; nothing is written to DsData.
        Dim schDrop As DropdownTableStandard = New DropdownTableStandard(fnToUpdate)
        Dim dtDrop As DataTable = GetDataTableFromSchema(schDrop, False, False)
        schDrop.AddToTable(dtDrop, value, text)
        Dim updateVinArgs As UpdateTargetCellDropdownEventArgs = New UpdateTargetCellDropdownEventArgs(targetRow, fnToUpdate)
        updateVinArgs.DropdownData = dtDrop

        TargetControl.UpdateTargetCellDropdown(Me, updateVinArgs)


    End Sub

    ''' <summary>
    ''' Should always be called if needed
    ''' </summary>
    ''' <param name="dtDrop"></param>
    ''' <remarks></remarks>
    Private Sub AddEmptyGuidRowToDropdownTable(dtDrop As DataTable)
        'just call into the base version
        AddValueAndTextToDropdownTable(dtDrop, Guid.Empty, String.Empty)
    End Sub

    Private Sub AddValueAndTextToDropdownTable(dtDrop As DataTable, value As Guid, text As String)
        Dim newRow As DataRow

        If ADOMod.IsDataTableWithRows(dtDrop) Then
            'don't add if the first row already has this value
            Dim firstRow As DataRow = dtDrop.Rows(0)
            ' Only the first row is checked, so calling this twice on the same table adds the
            ' value once. The same value further down the list is not detected.
            If GuidHelper.ObjectToGuid(firstRow("ValueKEY")) = value Then Exit Sub
        End If

        newRow = dtDrop.NewRow()
        newRow("ValueKEY") = value
        newRow("DataVALUE") = text
        dtDrop.Rows.InsertAt(newRow, 0)
    End Sub

    Private Sub SetDropdownParameters(cmd As UpdateDropdownCommand, helpAccount As Unique.CAIRS.Common.Helpers.Table.BilledAssignment.Account, columnName As String, needFullDropdown As Boolean)
        'first load the dropdown we are currently updating
        cmd.AddFieldAndValue("DropdownField", columnName)
        'add the data selected in it
        cmd.AddFieldAndValue("Filter Organizations By Account", IsOrganizationFilteredByAccount())
        'set the proper column names
        'Org Sched Guid Fn is needed to populate Charge Type
        'bind org Guid only in bill assn form; Only if the org name is not being used as a filter on edit form
        cmd.AddFieldAndValue(helpAccount.SchemaRef.Fn(BilledAssignmentAccounts.Fields.SiteGUID), helpAccount.Values.SiteGUID)
        ' When organizations are filtered by account and this is the account dropdown, the current
        ' organization is left out so it does not narrow the account list it is derived from.
        If columnName <> helpAccount.SchemaRef.Fn(BilledAssignmentAccounts.Fields.BillingAccountGUID) OrElse Not IsOrganizationFilteredByAccount() Then
            cmd.AddFieldAndValue(helpAccount.SchemaRef.Fn(BilledAssignmentAccounts.Fields.OrganizationGUID), helpAccount.Values.OrganizationGUID)
        End If
        cmd.AddFieldAndValue(helpAccount.SchemaRef.Fn(BilledAssignmentAccounts.Fields.SubscriberGUID), helpAccount.Values.SubscriberGUID)
        cmd.AddFieldAndValue(helpAccount.SchemaRef.Fn(BilledAssignmentAccounts.Fields.BillingAccountGUID), helpAccount.Values.BillingAccountGUID)
        cmd.AddFieldAndValue(helpAccount.SchemaRef.Fn(BilledAssignmentAccounts.Fields.ChargeType), helpAccount.Values.ChargeType)


        ' A partial load asks only for the values already used in this column across all rows, for
        ' example to give autofilled GUIDs their display text. Empty GUIDs are dropped and the set
        ' removes duplicates.
        If Not needFullDropdown Then
            Dim listOfRowValues As New HashSet(Of Guid)
            For Each dblRow In Me.m_dataSource
                Dim ID As Guid = GuidHelper.ObjectToGuid(dblRow.Value(columnName))
                If Not ID = Guid.Empty Then
                    listOfRowValues.Add(ID)
                End If
            Next

            cmd.AddFieldAndValue("DropdownGuidFilterHashSet", listOfRowValues)
        End If
    End Sub

    ''' <summary>
    ''' True/False if an Org is filtered by accounts
    ''' </summary>
    ''' <returns></returns>
    Protected Function IsOrganizationFilteredByAccount() As Boolean
        ' The setting is read on every call; a missing setting counts as not filtered.
        Return SystemSetting.LoadStandard.GetBoolean("Filter Organizations By Account", False)
    End Function

#End Region


    ''' <summary>
    ''' Before CellActivate event - loads the organization, account and subscriber dropdowns before the cell is activated.
    ''' </summary>
    ''' <param name="sender">object</param>
    ''' <param name="e">BeforeCellActivateEventArgs</param>
    Private Sub BindAccountManagement_BeforeTargetCellActivate(sender As Object, e As BeforeCellActivateEventArgs) Handles Me.BeforeTargetCellActivate
        Dim columnName As String = e.ColumnName
        Dim auSch As BilledAssignmentAccounts = New BilledAssignmentAccounts()
        Dim chargeTypeFn As String = auSch.Fn(BilledAssignmentAccounts.Fields.ChargeType)
        Dim startDateFn As String = auSch.Fn(BilledAssignmentAccounts.Fields.Billing_Start_Date)
        Dim endDateFn As String = auSch.Fn(BilledAssignmentAccounts.Fields.Billing_End_Date)
        Dim siteGuidFn As String = auSch.Fn(BilledAssignmentAccounts.Fields.SiteGUID)

        Dim siteGuidEmpty As Boolean = GuidHelper.IsGuidValueEmpty(e.TargetRow.GetValue(siteGuidFn))
        Select Case columnName
            Case chargeTypeFn, startDateFn, endDateFn
                'these columns do not depend on the site
            Case siteGuidFn
                'the site itself can always be selected
            Case Else
                'If user has not selected a site (i.e new or empty Assigned Accounts table) these dropdowns are unusable.
                'Site is required for these dropdowns to return values based off a work order's site GUID.
                e.Cancel = siteGuidEmpty
                If siteGuidEmpty Then Exit Sub
        End Select

        Select Case columnName
            Case auSch.Fn(BilledAssignmentAccounts.Fields.BillingAccountGUID)
                UpdateAccountDropdownIfNeeded(e.TargetRow, True)
            Case auSch.Fn(BilledAssignmentAccounts.Fields.OrganizationGUID)
                UpdateOrganizationDropdownIfNeeded(e.TargetRow, True)
            Case auSch.Fn(BilledAssignmentAccounts.Fields.SubscriberGUID)
                UpdateSubscriberDropdownIfNeeded(e.TargetRow, True)
            Case Else
                BindAccountManagement_BeforeTargetCellActivate_ManageOtherColumns(sender, e)
        End Select
    End Sub

    Private Sub BindAccountManagement_BeforeTargetCellActivate_ManageOtherColumns(sender As Object, e As BeforeCellActivateEventArgs)
        'This should be called before activating a dropdown cell that is not being queried in UpdateStandardDropdown SProc.
        'We popoulate the dropdown with the data in pre-existing in the table(s) that populated the grid.
        Dim targetColumn As DataColumn = GetDataColumnForRowAndColumn(e.TargetRow, e.ColumnName)

        'Run only if dropdown data is not yet loaded and is a current table field.
        If targetColumn Is Nothing Then Exit Sub
        If Not Properties.ColumnIsDropdown(targetColumn) Then Exit Sub
        If Properties.ColumnDropdownIsPreloaded(targetColumn) Then Exit Sub
        'Show Loading... Indicator
        Dim updateVinArgs As UpdateTargetCellDropdownEventArgs = New UpdateTargetCellDropdownEventArgs(e.TargetRow, e.ColumnName)
        updateVinArgs.ShowLoadingIndicator = True
        TargetControl.UpdateTargetColumnDropdown(sender, updateVinArgs)

        Dim updateFBCmd As New General.Dropdown.UpdateStandardDropdownCommand(e.TargetRow, Replace(e.ColumnName, "_", " "))
        updateFBCmd.AddFieldAndValue("Field_Name", e.ColumnName)
        Dim schema As BilledAssignmentAccounts = New BilledAssignmentAccounts()
        updateFBCmd.AddFieldAndValue("SchemaName", schema.TableName)
        ' Marked before the query returns, so a second activation during the load does not queue
        ' another. The flag is cleared again on failure, so a failed load is retried.
        Properties.ColumnDropdownIsPreloaded(targetColumn) = True
        AddHandler updateFBCmd.AsyncCommandEnded, AddressOf UpdateDropdownOtherField_AfterLoad
        CoreExecutionManager.RunCommandWithNotification(updateFBCmd)
    End Sub

    Private Function GetDataColumnForRowAndColumn(targetRow As ITargetRow, columnName As String) As DataColumn
        Dim row As FilteredRow = TryCast(targetRow.ListObject, FilteredRow)
        If row Is Nothing Then Return Nothing
        Dim dataRow As DataRow = row.ViewRow.Row
        Return dataRow.Table.Columns(columnName)
    End Function

    Private Sub UpdateDropdownOtherField_AfterLoad(sender As Object, e As TransferEventArgs)
        RemoveHandler e.TransferCommand.AsyncCommandEnded, AddressOf UpdateDropdownOtherField_AfterLoad
        ' Stops when the control is gone or the query failed. The failure is handed to the target
        ' control rather than shown in a message box.
        If ManageExceptionAfterLoad(e) Then
            Dim failedCommand As General.Dropdown.UpdateStandardDropdownCommand = DirectCast(e.TransferCommand, General.Dropdown.UpdateStandardDropdownCommand)
            Dim failedColumn As DataColumn = GetDataColumnForRowAndColumn(failedCommand.TargetRow, failedCommand.ModelState.HashTable("Field_Name").ToString())
            If failedColumn IsNot Nothing Then Properties.ColumnDropdownIsPreloaded(failedColumn) = False
            Exit Sub
        End If

        Dim transferCommand As General.Dropdown.UpdateStandardDropdownCommand = DirectCast(e.TransferCommand, General.Dropdown.UpdateStandardDropdownCommand)
        Dim fnToUpdate = transferCommand.ModelState.HashTable("Field_Name").ToString()
        UpdateDropdownOtherField_AfterLoad_DoUpdate(transferCommand, fnToUpdate)
    End Sub

    Private Sub UpdateDropdownOtherField_AfterLoad_DoUpdate(rowCommand As General.Dropdown.UpdateStandardDropdownCommand, fnToUpdate As String)
        'note that reason is not relevent here
        Dim updateVinArgs As UpdateTargetCellDropdownEventArgs = New UpdateTargetCellDropdownEventArgs(rowCommand.TargetRow, fnToUpdate)
        'check to see if I need to add an empty row
        updateVinArgs.DropdownData = rowCommand.GetDropdownTable(fnToUpdate)

        'update the active cell
        AddEmptyGuidRowToDropdownTable(updateVinArgs.DropdownData)

        TargetControl.UpdateTargetColumnDropdown(Me, updateVinArgs)
    End Sub

    'Passes a failure of the loading command on to the target control.
    Private Function ManageExceptionAfterLoad(e As TransferEventArgs) As Boolean
        If TargetControl.IsDisposed Then
            Return True
        ElseIf e.TransferCommand.ModelState.Exception IsNot Nothing Then
            TargetControl.Exception = e.TransferCommand.ModelState.Exception
            Return True
        End If
        Return False
    End Function
#End Region

#Region "Base Row Events"


    Private Sub m_dataSource_AfterRowDeleted(sender As Object, e As AfterRowDeletedEventArgs) Handles m_dataSource.AfterRowDeleted
    End Sub

    Private Sub m_dataSource_BeforeRowInsert(sender As Object, e As BeforeRowInsertEventArgs) Handles m_dataSource.BeforeRowInsert
        ' New rows need the parent billed assignment key, so inserting is refused until it is set.
        If m_dataSource.BilledAssignmentGuid = Guid.Empty Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Add an autofill ability to load account information from the work order info AccountGuid, OrganizationGuid, SubscriberGuid, and SiteGuid.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub OnAfterLoadCompletedSuccessfully_BeforeEventRaised(args As ModelState)
        ' Resets the last-value caches and the organization-loaded flag, so dropdowns fetched for
        ' the previous data are queried again for the new data.
        Initialize()

        ' On load, autofill is limited to a new parent record.
        ManageAutoFillFromWorkOrderIfNeeded(AccountAutoFillOption.NewRecordOnly)

        MyBase.OnAfterLoadCompletedSuccessfully_BeforeEventRaised(args)
    End Sub

    Friend Function ManageAutoFillFromWorkOrderIfNeeded(addOption As AccountAutoFillOption) As Boolean
        ' ShouldAutoFillFromWorkOrder already computes the charge type. The second call below
        ' reads the allowed charge types cached on WorkOrderInfo and sends no second query.
        If Not ShouldAutoFillFromWorkOrder(addOption) Then Return False
        Dim newChargeType As Unique.DTO.Table.BilledAssignmentAccounts.ChargeType? = LoadWorkOrderAccountMatchingChargeType()
        If Not newChargeType.HasValue Then Return False
        Dim newRow As FilteredRow = AddNewRow()
        AutoFillRowFromWorkOrderInfo(newRow, newChargeType.Value)
        ' Ends the edit so the new row is committed to the view and the grid can supply a target
        ' row for it.
        newRow.ViewRow.EndEdit()

        Dim targetRow As ITargetRow = TargetControl.GetTargetRowFromListObject(newRow)
        ' If the grid gives no target row, the new row stays in the data, but the function returns
        ' False and no dropdown is refreshed.
        If targetRow Is Nothing Then Exit Function

        'update the dropdown! NOTE that we need an event on the target row for this to work
        UpdateAccountDropdownIfNeeded(targetRow, False)
        UpdateOrganizationDropdownIfNeeded(targetRow, False)
        UpdateSubscriberDropdownIfNeeded(targetRow, False)
        Return True
    End Function

    Private Function LoadWorkOrderAccountMatchingChargeType() As Unique.DTO.Table.BilledAssignmentAccounts.ChargeType?
        ' With no default from the related form, the desired type is None.
        Dim desiredChargeType As Unique.DTO.Table.BilledAssignmentAccounts.ChargeType = GetDefaultChargeType().GetValueOrDefault(Unique.DTO.Table.BilledAssignmentAccounts.ChargeType.All_Charges)
        'Auto fill data of Billing Account from GUID present in work order - 
        'Calling the stored Proc BilledAssignmentAccount.LIST.GetDropdown to get the Billing Account Details
        Dim allowedChargeTypes As ChargeTypeInfoClass = WorkOrderInfo.AllowedChargeTypes
        ' The allowed charge types are cached on WorkOrderInfo after the first successful lookup.
        ' A failed or empty lookup caches nothing and is retried on the next call.
        If allowedChargeTypes Is Nothing Then
            Dim drState As ModelState = New ModelState("BilledAssignmentAccount.LIST.GetDropdown")
            drState.HashTable.Add("DropdownField", BilledAssignmentAccounts.Fields.BillingAccountGUID.ToString())
            drState.HashTable.Add("Filter Organizations By Account", IsOrganizationFilteredByAccount())
            Dim guidHashset As New HashSet(Of Guid)
            ' Filters the account dropdown query to the work order's account; with no account, it
            ' filters to the empty GUID.
            guidHashset.Add(WorkOrderInfo.AccountGUID.GetValueOrDefault())
            drState.HashTable.Add("DropdownGuidFilterHashSet", guidHashset)

            Dim assnAcSchema As BilledAssnGeneralDrop = New BilledAssnGeneralDrop()
            Dim woSubscriber As Guid = WorkOrderInfo.SubscriberGUID.GetValueOrDefault()
            drState.HashTable(assnAcSchema.Fn(BilledAssnGeneralDrop.Fields.SubscriberGUID)) = woSubscriber
            Dim woSite As Guid = WorkOrderInfo.SiteGUID
            drState.HashTable(assnAcSchema.Fn(BilledAssnGeneralDrop.Fields.SiteGUID)) = woSite
            If Not WinController.TransferControl(drState, Nothing, True) Then
                Return Nothing
            End If
            Dim ds As DataSet = DirectCast(drState.HashTable("DataSet"), DataSet)
            If Not ADOMod.IsDatasetWithRows(ds) Then Return Nothing
            ' Only the first returned row is used; missing or unreadable flags count as not
            ' allowed.
            Dim activeChargeRow As DataRow = ds.Tables(0).Rows(0)
            Dim tblSch As BillingAccount = New BillingAccount()
            allowedChargeTypes = New ChargeTypeInfoClass() With {
                .OneTimeCharges = ConvHelper.TryBoolean(activeChargeRow.Item(tblSch.Fn(BillingAccount.Fields.Allow_One_Time_Charges)), False),
                .RecurringCharges = ConvHelper.TryBoolean(activeChargeRow.Item(tblSch.Fn(BillingAccount.Fields.Allow_Recurring_Charges)), False),
                .CallCharges = ConvHelper.TryBoolean(activeChargeRow.Item(tblSch.Fn(BillingAccount.Fields.Allow_Call_Charges)), False)
            }
            WorkOrderInfo.AllowedChargeTypes = allowedChargeTypes
        End If

        'final check to be sure we should do our autofilling
        If desiredChargeType = Unique.DTO.Table.BilledAssignmentAccounts.ChargeType.Call_Charges Then
            If allowedChargeTypes.CallCharges Then Return desiredChargeType
        Else
            If allowedChargeTypes.OneTimeCharges AndAlso allowedChargeTypes.RecurringCharges Then Return desiredChargeType
            If allowedChargeTypes.OneTimeCharges Then
                If desiredChargeType <> Unique.DTO.Table.BilledAssignmentAccounts.ChargeType.Recurring_Charges Then Return Unique.DTO.Table.BilledAssignmentAccounts.ChargeType.One_Time_Charges
            ElseIf allowedChargeTypes.RecurringCharges Then
                If desiredChargeType <> Unique.DTO.Table.BilledAssignmentAccounts.ChargeType.One_Time_Charges Then Return Unique.DTO.Table.BilledAssignmentAccounts.ChargeType.Recurring_Charges
            End If
        End If

        Return Nothing
    End Function

    Private Sub AutoFillRowFromWorkOrderInfo(row As IUpdatableRow, newChargeType As Unique.DTO.Table.BilledAssignmentAccounts.ChargeType, Optional setStartDate As Boolean = True)
        row.Value(BilledAssignmentAccounts.Fields.BilledAssignmentGUID.ToString()) = BilledAssignmentGuid
        row.Value(BilledAssignmentAccounts.Fields.ChargeType.ToString()) = newChargeType
        row.Value(BilledAssignmentAccounts.Fields.SiteGUID.ToString()) = WorkOrderInfo.SiteGUID
        ' An empty subscriber or organization on the work order leaves the row's current value in
        ' place.
        If WorkOrderInfo.SubscriberGUID.GetValueOrDefault() <> Guid.Empty Then
            row.Value(BilledAssignmentAccounts.Fields.SubscriberGUID.ToString()) = WorkOrderInfo.SubscriberGUID.Value
        End If
        If WorkOrderInfo.OrganizationGUID.GetValueOrDefault() <> Guid.Empty Then
            row.Value(BilledAssignmentAccounts.Fields.OrganizationGUID.ToString()) = WorkOrderInfo.OrganizationGUID.Value
        End If
        ' AccountGUID must have a value. ShouldAutoFillFromWorkOrder returns False when it does
        ' not, and calling this without that check throws.
        row.Value(BilledAssignmentAccounts.Fields.BillingAccountGUID.ToString()) = WorkOrderInfo.AccountGUID.Value
        ' The after-insert path passes False and lets AutoUpdateStartAndEndDates set today's date,
        ' which also closes earlier open periods of the same charge type.
        If setStartDate Then
            row.Value(BilledAssignmentAccounts.Fields.Billing_Start_Date.ToString()) = DateTime.Now.Date
        End If
    End Sub

    Protected Overridable Function ShouldAutoFillFromWorkOrder(addOption As AccountAutoFillOption, Optional newRow As ITargetRow = Nothing) As Boolean
        If WorkOrderInfo Is Nothing OrElse FrmMain Is Nothing Then Return False
        If addOption = AccountAutoFillOption.NewRecordOnly AndAlso Not FrmMain.IsNewRecord Then Return False
        ' Rows already added or edited on the grid block autofill, so it never mixes with pending
        ' user changes.
        If HasAnyNewOrChangedRows(newRow) Then Return False

        Dim workOrderUsesSubscriber As Boolean = WorkOrderInfo.SubscriberGUID.GetValueOrDefault() <> Guid.Empty
        ' A work order without an organization still qualifies if organizations come from the
        ' account or it has a subscriber.
        If WorkOrderInfo.OrganizationGUID.GetValueOrDefault() = Guid.Empty Then
            If Not SystemSetting.LoadStandard.GetBoolean("Filter Organizations By Account", False) Then
                If Not workOrderUsesSubscriber Then Return False
            End If
        End If
        If Not WorkOrderInfo.AccountGUID.HasValue OrElse WorkOrderInfo.AccountGUID.Value = Guid.Empty Then Return False
        If BilledAssignmentGuid = Guid.Empty Then Return False
        ' The query runs last, only after every cheaper check has passed.
        Dim newChargeType As Unique.DTO.Table.BilledAssignmentAccounts.ChargeType? = LoadWorkOrderAccountMatchingChargeType()
        If Not newChargeType.HasValue Then Return False
        Return True
    End Function

    Private Sub BindAccountManagement_BeforeRowInsert(sender As Object, e As BeforeRowInsertEventArgs) Handles Me.BeforeRowInsert
        'Set to the ChargeType for subform that does not allow user to select a ChargeType.
        'For BillAssignment Form the form in active, ChargeType dropdown is enabled.
        If DefaultChargeType.HasValue Then
            ' Set before the row exists on the grid; AfterRowInsert_SetDefaultValues writes it
            ' again as a byte.
            e.NewRow.Value(BilledAssignmentAccounts.Fields.ChargeType.ToString()) = DefaultChargeType.Value
        End If
    End Sub

    Private Sub BindAccountManagement_AfterTargetRowInsert(sender As Object, e As TargetRowEventArgs) Handles Me.AfterTargetRowInsert
        AfterRowInsert_SetDefaultValues(sender, e.TargetRow)
    End Sub

    Protected Overridable Sub AfterRowInsert_SetDefaultValues(sender As Object, newRow As ITargetRow)
        newRow.Value(BilledAssignmentAccounts.Fields.BilledAssignmentGUID.ToString()) = m_dataSource.BilledAssignmentGuid
        ' Continue to passing the ChargeType for subform that does not allow user to select a ChargeType.
        If DefaultChargeType.HasValue Then
            newRow.Value(BilledAssignmentAccounts.Fields.ChargeType.ToString()) = CByte(DefaultChargeType.Value)
        End If

        ' Without a related form, only the parent key and the default charge type are set, and no
        ' values are resolved.
        If FrmMain Is Nothing Then Exit Sub
        Dim auSch As BilledAssignmentAccounts = New BilledAssignmentAccounts()

        Dim cmd As ResolveNewRowValuesCommand = New ResolveNewRowValuesCommand(newRow, "resolving new accounting entry default values")

        ' Always still requires that no other rows are new or changed.
        Dim blnUpdate As Boolean = ShouldAutoFillFromWorkOrder(AccountAutoFillOption.Always, newRow)

        If blnUpdate Then
            Dim chargeType As Unique.DTO.Table.BilledAssignmentAccounts.ChargeType? = LoadWorkOrderAccountMatchingChargeType()
            If chargeType.HasValue Then
                AutoFillRowFromWorkOrderInfo(newRow, chargeType.Value, False)
                ' No column name is passed, so an empty start date becomes today and older open
                ' rows of the same charge type are closed.
                AutoUpdateStartAndEndDates(newRow)
                newRow.Commit()
            Else
                blnUpdate = False
            End If
        End If

        ' Falls back to the site, organization and account selected on the related form.
        If Not blnUpdate Then
            AfterRowInsert__SetSiteGuidIfAvailable(sender, newRow, auSch)
            AfterRowInsert__SetOrgGuidIfAvailable(sender, newRow, auSch)
            'ACCOUNT NUMBER/Subscriber GUIDs set as part of the Default Values taking from
            'previously opened customer, order and acct numbers selected
            AfterRowInsert__SetAccountingEntryInfoIfAvailable(sender, newRow)
        End If
        'add the site guid field to the command so it is selected for us (remember that we know 
        'this column is already updated
        cmd.AddFieldValueFromTargetRow(auSch.Fn(BilledAssignmentAccounts.Fields.SiteGUID))
        cmd.AddFieldValueFromTargetRow(auSch.Fn(BilledAssignmentAccounts.Fields.OrganizationGUID))
        'must also manage account since it is usually blanked out after insert
        cmd.AddFieldValueFromTargetRow(auSch.Fn(BilledAssignmentAccounts.Fields.BillingAccountGUID))
        'must also manage subscriber since it is usually blanked out after insert
        cmd.AddFieldValueFromTargetRow(auSch.Fn(BilledAssignmentAccounts.Fields.SubscriberGUID))

        'now run the cmd (async)
        AddHandler cmd.AsyncCommandEnded, AddressOf AfterResolveNewAccountingEntry
        ' The command is built from the row values after all defaults above are written; its
        ' result is applied in AfterResolveNewAccountingEntry.
        CoreExecutionManager.RunCommandWithNotification(cmd)
    End Sub

    Private Sub AfterResolveNewAccountingEntry(sender As Object, e As TransferEventArgs)
        Try
            RemoveHandler e.TransferCommand.AsyncCommandEnded, AddressOf AfterResolveNewAccountingEntry
            ' update the dropdown
            'result of this command is to ovewrite our found values in sender (first empty 
            'value is overwritten with the first non-empty value)
            If isDisposed Then Exit Sub
            Dim cmd As ResolveNewRowValuesCommand = TryCast(e.TransferCommand, ResolveNewRowValuesCommand)
            ' A failed query leaves the row as AfterRowInsert_SetDefaultValues filled it in.
            If cmd.ModelState.Exception IsNot Nothing Then Exit Sub
            'now carry values to the new dataset
            Dim auSch As BilledAssignmentAccounts = New BilledAssignmentAccounts()
            ' The charge type is resolved before the GUID fields.
            ResolveNewAccountingEntry_UpdateChargeTypeIfNeeded(auSch, cmd)

            'see what I need to update (Curr_ fields have priority)
            'start with the associated fields so I don't update the row event field values; only the helper fields
            ResolveNewAccountingEntry_UpdateValueIfFound(auSch, BilledAssignmentAccounts.Fields.SiteGUID, cmd)
            ResolveNewAccountingEntry_UpdateValueIfFound(auSch, BilledAssignmentAccounts.Fields.SubscriberGUID, cmd)
            ' The order matches the clearing rules in the cell-update handler. A site change
            ' clears organization, account and subscriber, and an organization change clears the
            ' account unless organizations are filtered by account. So site goes first, and in the
            ' unfiltered case the account is written last.
            If SystemSetting.LoadStandard.GetBoolean("Filter Organizations By Account") Then
                'before, we need to put billing account so that the organization will filter by it
                ResolveNewAccountingEntry_UpdateValueIfFound(auSch, BilledAssignmentAccounts.Fields.BillingAccountGUID, cmd)
                ResolveNewAccountingEntry_UpdateValueIfFound(auSch, BilledAssignmentAccounts.Fields.OrganizationGUID, cmd)
            Else
                ResolveNewAccountingEntry_UpdateValueIfFound(auSch, BilledAssignmentAccounts.Fields.OrganizationGUID, cmd)
                ResolveNewAccountingEntry_UpdateValueIfFound(auSch, BilledAssignmentAccounts.Fields.BillingAccountGUID, cmd)
            End If
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Nothing, ex, ExceptionMessageBoxSymbol.Error, "")
        End Try

    End Sub

    Protected Overridable Sub ResolveNewAccountingEntry_UpdateChargeTypeIfNeeded(sch As BilledAssignmentAccounts, cmd As ResolveNewRowValuesCommand)
        Dim activeBALineSchema As BillingAccount = New BillingAccount()

        'update the charge type if needed
        If Not cmd.ModelState.HashTable.Contains(activeBALineSchema.Fn(BillingAccount.Fields.Allow_One_Time_Charges)) Then Exit Sub
        ' Reached only when the result carries the account flags, in which case the form's fill
        ' info is replaced. A missing recurring or call flag reads as False.
        FrmMain.FillAccountingEntryInfo = New FillFromAccountValues
        FrmMain.FillAccountingEntryInfo.IncludeOneTime = CBool(cmd.ModelState.HashTable(activeBALineSchema.Fn(BillingAccount.Fields.Allow_One_Time_Charges)))
        FrmMain.FillAccountingEntryInfo.IncludeRecurring = CBool(cmd.ModelState.HashTable(activeBALineSchema.Fn(BillingAccount.Fields.Allow_Recurring_Charges)))
        FrmMain.FillAccountingEntryInfo.IncludeCalls = CBool(cmd.ModelState.HashTable(activeBALineSchema.Fn(BillingAccount.Fields.Allow_Call_Charges)))

        Dim newChargeType As Unique.DTO.Table.BilledAssignmentAccounts.ChargeType? = Me.DefaultChargeType
        ' DefaultChargeType takes priority over the type derived from the account flags.
        If Not newChargeType.HasValue Then newChargeType = FrmMain.FillAccountingEntryInfo.GetEquipmentChargeType(IncludeAllChargeTypes)
        If newChargeType.HasValue Then
            Dim existingValueByte As Byte? = ConvHelper.TryByte(cmd.TargetRow.Value(BilledAssignmentAccounts.Fields.ChargeType.ToString()))
            Dim newValueByte As Byte = CByte(newChargeType.Value)

            ' Written only when it differs, so an unchanged charge type raises no cell update.
            If Not existingValueByte.HasValue OrElse existingValueByte.Value <> newValueByte Then
                cmd.TargetRow.Value(BilledAssignmentAccounts.Fields.ChargeType.ToString()) = newValueByte
            End If
        End If
    End Sub


    Private Sub ResolveNewAccountingEntry_UpdateValueIfFound(sch As BilledAssignmentAccounts, whichField As BilledAssignmentAccounts.Fields, cmd As ResolveNewRowValuesCommand)
        ' The key from Fn with True takes priority over the plain field name. If neither is in the
        ' result the cell keeps its value, and rows without the column are skipped.
        Dim localKey As String = sch.Fn(whichField, True)
        Dim targetKey As String = sch.Fn(whichField)

        If Not cmd.TargetRow.HasColumn(targetKey) Then Exit Sub

        If cmd.ModelState.HashTable.Contains(localKey) Then
            cmd.TargetRow.Value(targetKey) = cmd.ModelState.HashTable(localKey)
        ElseIf cmd.ModelState.HashTable.Contains(targetKey) Then
            cmd.TargetRow.Value(targetKey) = cmd.ModelState.HashTable(targetKey)
        End If
    End Sub

    Protected Sub AfterRowInsert__SetSiteGuidIfAvailable(sender As Object, newRow As IUpdatableRow, sch As BilledAssignmentAccounts)
        If FrmMain.SiteGuidSelected <> Guid.Empty Then
            'set the site guid in the accounting entry to the one used on the bills
            newRow.Value(sch.Fn(BilledAssignmentAccounts.Fields.SiteGUID)) = FrmMain.SiteGuidSelected
        End If
    End Sub


    Protected Sub AfterRowInsert__SetOrgGuidIfAvailable(sender As Object, newRow As IUpdatableRow, sch As BilledAssignmentAccounts)
        If FrmMain.OrganizationGuidSelected <> Guid.Empty Then
            'set the organization guid in the accounting entry to the one used on the bills
            newRow.Value(sch.Fn(BilledAssignmentAccounts.Fields.OrganizationGUID)) = FrmMain.OrganizationGuidSelected
        End If
    End Sub

    Protected Sub AfterRowInsert__SetAccountingEntryInfoIfAvailable(sender As Object, newRow As IUpdatableRow)
        If FrmMain.FillAccountingEntryInfo Is Nothing OrElse FrmMain.FillAccountingEntryInfo.BillingAccountGuid = Guid.Empty Then
            'nothing to do in this case, we do not want to update the ChargeTypeByte either
        Else
            'set the account num and charge type in the accounting entry to the one used on the E911
            AfterRowInsert__SetAccountingEntryInfo(sender, newRow)
        End If
    End Sub

    Protected Overridable Sub AfterRowInsert__SetAccountingEntryInfo(sender As Object, newRow As IUpdatableRow)
        Dim defaultChargeType As Unique.DTO.Table.BilledAssignmentAccounts.ChargeType? = GetDefaultChargeType()
        ' Without a default charge type, neither the charge type nor the account is set.
        If Not defaultChargeType.HasValue Then Exit Sub

        Dim schema As BilledAssignmentAccounts = New BilledAssignmentAccounts()
        newRow.Value(schema.Fn(BilledAssignmentAccounts.Fields.ChargeType)) = defaultChargeType.Value
        newRow.Value(schema.Fn(BilledAssignmentAccounts.Fields.BillingAccountGUID)) = FrmMain.FillAccountingEntryInfo.BillingAccountGuid
    End Sub

    Protected Overridable Function GetDefaultChargeType() As Unique.DTO.Table.BilledAssignmentAccounts.ChargeType?
        If FrmMain IsNot Nothing AndAlso FrmMain.FillAccountingEntryInfo IsNot Nothing Then
            Return FrmMain.FillAccountingEntryInfo.GetEquipmentChargeType(IncludeAllChargeTypes)
        End If

        Return Nothing
    End Function

#End Region

#Region "Properties"
    Public Property FrmMain As AssignedEquipment.IRelatedInfo

    Private m_billedAssignmentGuid As Guid

    ''' <summary>
    ''' Held locally until the data source is created, then handed to it in CreateBindingObject;
    ''' after that, both copies are kept in step.
    ''' </summary>
    Public Property BilledAssignmentGuid As Guid
        Get
            If m_dataSource IsNot Nothing Then
                Return m_dataSource.BilledAssignmentGuid
            Else
                Return m_billedAssignmentGuid
            End If
        End Get
        Set(value As Guid)
            m_billedAssignmentGuid = value
            If m_dataSource IsNot Nothing Then m_dataSource.BilledAssignmentGuid = value
        End Set
    End Property

    Protected Overrides Sub Dispose(disposing As Boolean)

        If m_dataSource IsNot Nothing Then m_dataSource.Dispose()
        MyBase.Dispose(disposing)
    End Sub

#End Region

#Region "New Row Properties"
    ''' <summary>
    ''' Refers to an instance of the WorkOrderTable object.
    ''' </summary>
    ''' <remarks>To auto fill data of billing Account</remarks>
    Public Property WorkOrderInfo As WorkOrderInfo

    ''' <summary>
    ''' Refers the View Fields.
    ''' </summary>
    ''' <remarks>Total used display for all charge types</remarks>
    Public Property AllChargesCaption As String

    Public Property IncludeAllChargeTypes As Boolean

    'comes from BilledAssignment Accounts table
    Public Property DefaultChargeType As Unique.DTO.Table.BilledAssignmentAccounts.ChargeType?

#End Region

    ''' <summary>
    ''' NewRecordOnly limits autofill to a new parent record; Always also applies when a row is
    ''' inserted on an existing record.
    ''' </summary>
    Public Enum AccountAutoFillOption
        NewRecordOnly
        Always
    End Enum

End Class
End Namespace
