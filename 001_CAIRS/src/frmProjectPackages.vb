' Hosts the package grid for one project record and a field editor for the package selected in it,
' and saves the field edits together with the project. Activating a grid row loads that package's
' fields into amcFields. Before another row activates, any edits are cached by package GUID in
' m_lstAmcFieldsDatatable, and SaveDetails_AfterSave writes every cached package back and then
' empties the cache. The selection checkboxes in the grid feed GetSelectedPackages, which builds
' the data set for approval, rejection, cancellation and bulk order actions. After each of these
' actions succeeds, ReloadPackages rebuilds the grid with the same project GUID and the current
' status filter.
Imports System.Text
Imports Infragistics.Win.UltraWinGrid
Imports Unique.Base
Imports Unique.Cairs
Imports Unique.Utilities

Imports CAIRS.ControlUtilities.GridTreeController
Imports Unique.Utilities.Search
Imports Unique.Cairs.APIBase

Public Class FrmProjectPackages
    Inherits FrmGenericEditDetails

    ''' <summary>
    ''' InitializeComponent must run before grdPackages.UltraGrid and amcSubFormDerived are read.
    ''' The click-action options are set up before the filter combo. Setting the combo's active row
    ''' can raise TextChanged while m_treePackages is still Nothing, and
    ''' cboFilterForRows_TextChanged guards against that case. In RequestHistory mode the detail
    ''' editor starts disabled.
    ''' </summary>
    Public Sub New(ByVal p_displayOption As FrmProjectMain.FormDisplayOptions, Optional ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate = Nothing)
        MyBase.New(New Unique.CAIRS.Common.Actions.PortalRequest, deleteFunction, False)
        InitializeComponent()
        m_displayOption = p_displayOption
        m_grdPackages = grdPackages.UltraGrid
        Me.amcDetails = amcSubFormDerived
        Me.amcDetails.Enabled = (p_displayOption <> FrmProjectMain.FormDisplayOptions.RequestHistory)
        InitSubOrderClickActionOptionSet()
        InitSubOrderSearchOptions()
        Me.FormLayoutVersion = 3
        Me.FormLayoutUltraDockManager = Me.UltraDockManager1
    End Sub

    ''' <summary>
    ''' Declared WithEvents so the AfterRowActivate, BeforeRowActivate and DoubleClickRow handlers
    ''' stay bound to the grid inside the grdPackages wrapper.
    ''' </summary>
    Private WithEvents m_grdPackages As Infragistics.Win.UltraWinGrid.UltraGrid
    ''' <summary>
    ''' Replaced on each load by LoadNotes, which disposes the previous instance first.
    ''' </summary>
    Private Property NoteHelper As CAIRS.UIHelper.Note.NoteManager
    ''' <summary>
    ''' Rebuilt by every LoadPackages call. PrimarySearchGuid holds the project GUID that reloads
    ''' use.
    ''' </summary>
    Private WithEvents m_treePackages As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController
    Private m_displayOption As FrmProjectMain.FormDisplayOptions
    ''' <summary>
    ''' Set when cached package-field edits exist that the main model does not track. It is ORed
    ''' into HasChanges and cleared after the package fields are saved.
    ''' </summary>
    Private m_fieldsHaveChanges As Boolean
    ''' <summary>
    ''' GUID of the package row whose fields are shown in amcFields. BeforeRowActivate uses it as
    ''' the cache key, so it must still name the outgoing package when that event fires.
    ''' </summary>
    Private m_selectedPackageGUID As Guid
    ''' <summary>
    ''' Cache of edited field models, keyed by the grid row's "GUID" cell. Each ModelState holds a
    ''' "SecondaryDataset" whose first table has one row, with one column per field. A key that is
    ''' stored again is overwritten with the newer model.
    ''' </summary>
    Private m_lstAmcFieldsDatatable As New Generic.Dictionary(Of Guid, ModelState)

    ''' <summary>
    ''' When the display option is anything other than the enum's zero value, nothing is written and
    ''' True is returned without calling the base. Otherwise the cached package fields are written
    ''' first, then the cache and the change flag are reset, so a later save does not send the same
    ''' edits again.
    ''' </summary>
    Protected Overrides Function SaveDetails_AfterSave() As Boolean
        If m_displayOption <> 0 Then
            Return True
        Else
            SavePackageFields()
            m_lstAmcFieldsDatatable.Clear()
            m_fieldsHaveChanges = False
            Return MyBase.SaveDetails_AfterSave()
        End If
    End Function
    Private Sub SavePackageFields()
        ' An empty cache means no package fields were edited, so no LIST or UPDATE actions are
        ' sent.
        If m_lstAmcFieldsDatatable Is Nothing OrElse m_lstAmcFieldsDatatable.Count = 0 Then Exit Sub
        Dim oView As New Unique.CAIRS.Common.Schema.WorkPackageFields
        Dim PrimaryPackageGuid As Guid
        Dim strFieldName, valFrmData, strFieldType As String
        Dim bHasChanges As Boolean = False


        ' Each cached package is handled on its own. Its edited single-row table is compared
        ' column by column against the field definitions loaded fresh from the database, and the
        ' definition table is then sent back as an update.
        For Each kvp As KeyValuePair(Of Guid, ModelState) In m_lstAmcFieldsDatatable

            Dim dsSaveFields As New System.Data.DataSet
            Dim dsFromForm As System.Data.DataSet
            Dim market_code As String
            Dim dtSaveFields As System.Data.DataTable
            Dim dtFromDB As System.Data.DataTable

            Dim objMS As ModelState = kvp.Value
            dsFromForm = CType(objMS.HashTable("SecondaryDataset"), System.Data.DataSet)
            dtSaveFields = dsFromForm.Tables(0)

            ' Fetches the stored field definitions for this package. Each row describes one field:
            ' name, label, type, default value and GUID.
            Dim objAmcMS As New ModelState("WorkProjectPackageFields.LIST")
            objAmcMS.HashTable("GUID") = kvp.Key
            TransferControl(objAmcMS)
            dtFromDB = CType(objAmcMS.HashTable("DataSet"), System.Data.DataSet).Tables(0)

            ' Each column name in the edited table is a field name. A column with no matching
            ' definition row is skipped.
            For Each dcSaveField As System.Data.DataColumn In dtSaveFields.Columns
                strFieldName = dcSaveField.ColumnName
                Dim drFoundFields() As System.Data.DataRow
                ' Single quotes are doubled because DataTable.Select expressions use them as
                ' string delimiters. A field named O'Brien becomes the filter value 'O''Brien'.
                ' The lookup tries FLD_NAME first and then LABEL.
                drFoundFields = dtFromDB.Select(oView.Fn(Common.Schema.WorkPackageFields.Fields.FLD_NAME, False) & "='" & strFieldName.Replace("'", "''") & "'")
                If drFoundFields.Length = 0 Then drFoundFields = dtFromDB.Select(oView.Fn(Common.Schema.WorkPackageFields.Fields.LABEL, False) & "='" & strFieldName.Replace("'", "''") & "'")
                ' The edited column Additional_Request_Notes is stored under the field name
                ' Additional_Req_From_SP when neither the name nor the label matches.
                If drFoundFields.Length = 0 AndAlso strFieldName = "Additional_Request_Notes" Then drFoundFields = dtFromDB.Select(oView.Fn(Common.Schema.WorkPackageFields.Fields.FLD_NAME, False) & "='Additional_Req_From_SP'")
                If drFoundFields.Length > 0 Then


                    ' Only the first matching definition row is used when several match.
                    PrimaryPackageGuid = (CType(drFoundFields(0)(oView.Fn(Common.Schema.WorkPackageFields.Fields.WRK_PKG_FLD_GUID, False)), Guid))
                    valFrmData = IsItDBNull.GetString(drFoundFields(0)(oView.Fn(Common.Schema.WorkPackageFields.Fields.DFLT_VAL, False)), False)
                    strFieldType = IsItDBNull.GetString(drFoundFields(0)(oView.Fn(Common.Schema.WorkPackageFields.Fields.FLD_TYPE, False)), False)

                    ' Reset for every field, so a change found on one field does not carry over to
                    ' the next.
                    bHasChanges = False

                    ' The field is only updated when the definition row's WRK_PKG_FLD_GUID equals
                    ' the cache key for this package.
                    If PrimaryPackageGuid = kvp.Key Then
                        ' Turns the edited value into a string by the column's .NET type, so it
                        ' can be compared with the stored DFLT_VAL text. Values of other types use
                        ' ToString, and a null value becomes an empty string.
                        Dim strFieldDataType As String = dtSaveFields.Columns.Item(strFieldName).DataType.ToString
                        If strFieldDataType = GetType(Integer).ToString Then
                            market_code = IsItDBNull.GetInteger(dtSaveFields.Rows(0)(strFieldName)).ToString
                        ElseIf strFieldDataType = GetType(String).ToString Then
                            market_code = IsItDBNull.GetString(dtSaveFields.Rows(0)(strFieldName), False)
                        ElseIf strFieldDataType = GetType(Guid).ToString Then
                            market_code = IsItDBNull.GetGuidToStringOrNull(dtSaveFields.Rows(0)(strFieldName), False)
                        ElseIf strFieldDataType = GetType(Boolean).ToString Then
                            market_code = IsItDBNull.GetBoolean(dtSaveFields.Rows(0)(strFieldName)).ToString
                        ElseIf strFieldDataType = GetType(Date).ToString Then
                            market_code = IsItDBNull.GetDate(dtSaveFields.Rows(0)(strFieldName)).ToString
                        Else
                            If IsItDBNull.GetObject(dtSaveFields.Rows(0)(strFieldName)) IsNot Nothing Then market_code = IsItDBNull.GetObject(dtSaveFields.Rows(0)(strFieldName)).ToString Else market_code = String.Empty
                        End If

                        ' A string difference alone is not enough for GUID-typed fields. The new
                        ' value is parsed, or the old one if the new one does not parse. If
                        ' neither parses, the nullable comparison with Guid.Empty yields Nothing
                        ' and counts as no change. So clearing a GUID field whose old text is not
                        ' a GUID does not mark it changed.
                        If valFrmData <> market_code Then
                            If strFieldType.ToUpper.Contains(GetType(Guid).Name.ToUpper) = True Then
                                Dim valFrmDataGUid As Guid? = GuidHelper.TryCastGuid(market_code)
                                If valFrmDataGUid Is Nothing Then valFrmDataGUid = GuidHelper.TryCastGuid(valFrmData)
                                If (valFrmDataGUid <> Guid.Empty) Then bHasChanges = True Else bHasChanges = False
                            Else
                                bHasChanges = True
                            End If
                        End If

                        If bHasChanges Then
                            ' For GUID fields the key goes into DFLT_VALUE_GUID_INFO_KEY, and
                            ' DFLT_VAL gets the display text that the form's dropdown lookup gives
                            ' for that key.
                            If CStr(drFoundFields(0)(oView.Fn(Common.Schema.WorkPackageFields.Fields.FLD_TYPE, False))).ToUpper.Contains("GUID") Then
                                drFoundFields(0)(oView.Fn(Common.Schema.WorkPackageFields.Fields.DFLT_VALUE_GUID_INFO_KEY, False)) = GuidHelper.TryCastGuid(market_code)
                                Dim oUI As New Common.DropDownLookupHelper(dsFromForm, True)
                                drFoundFields(0)(oView.Fn(Common.Schema.WorkPackageFields.Fields.DFLT_VAL, False)) = oUI.GetDropDownValueForKey(strFieldName, market_code)
                            Else

                                ' The length test uses the trimmed value, but the truncation does
                                ' not. A 100-character value puts all 100 characters in
                                ' DFLT_VAL_MEMO and the first 80 in DFLT_VAL. An 85-character
                                ' value with 10 trailing spaces trims to 75, so it goes whole into
                                ' DFLT_VAL.
                                If market_code.Trim.Length > 80 Then
                                    drFoundFields(0)(oView.Fn(Common.Schema.WorkPackageFields.Fields.DFLT_VAL_MEMO, False)) = market_code
                                    drFoundFields(0)(oView.Fn(Common.Schema.WorkPackageFields.Fields.DFLT_VAL, False)) = market_code.Substring(0, 80)
                                Else
                                    drFoundFields(0)(oView.Fn(Common.Schema.WorkPackageFields.Fields.DFLT_VAL, False)) = market_code
                                End If

                            End If
                        End If
                    End If

                End If
            Next

            objMS = New ModelState("WorkProjectPackageFields.UPDATE")
            ' A copy is added because dtFromDB already belongs to the LIST action's data set, and
            ' a DataTable can belong to only one DataSet. The copy keeps each row's state, so only
            ' edited definition rows are marked modified. The update is sent for every cached
            ' package, whether or not any of its fields changed.
            dsSaveFields.Tables.Add(dtFromDB.Copy)
            objMS.HashTable.Add("DataSet", dsSaveFields)
            TransferControl(objMS)
        Next
    End Sub

    ''' <summary>
    ''' The record GUID comes from the model state rather than the parameter. Packages, notes and
    ''' the description and notes text boxes are loaded before the base method runs, and the field
    ''' editor's wait indicator is turned off.
    ''' </summary>
    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As System.Guid) As Boolean
        m_guidDetails = GuidHelper.ObjectToGuid(m_modelState.HashTable("GUID"))
        LoadPackages(m_guidDetails)
        LoadNotes()
        InitGeneralDescriptionAndNotes()
        amcFields.TurnOffWait()
        Return MyBase.LoadDetails_AfterLoad(m_guidDetails)
    End Function

    ''' <summary>
    ''' Disposing the previous manager first means each load leaves only one manager bound to
    ''' NoteManagerControl1. Notes load asynchronously for the current record, and new records are
    ''' flagged as such.
    ''' </summary>
    Private Sub LoadNotes()
        ObjectHelper.DisposeExistingObject(NoteHelper)
        NoteHelper = New CAIRS.UIHelper.Note.NoteManager(Me.NoteManagerControl1, Me.amcDetails.TableName)
        NoteHelper.LoadNotesAsync(Me.GuidFieldValue, Me.IsNewRecord)
    End Sub

    ''' <summary>
    ''' The old controller is disposed before a new one takes over the same grid. In RequestHistory
    ''' mode the modify action key is blanked, so grid edits have no update action behind them. The
    ''' project GUID and the search group built from the filter combo are passed as constant model
    ''' items to the asynchronous load.
    ''' </summary>
    Private Sub LoadPackages(ByVal detailRecordGuid As Guid)
        ObjectHelper.DisposeExistingObject(m_treePackages)
        Dim myActions As New CAIRS.ControlUtilities.Generic.UniqueActionSet("WorkOrderProjectPackage.LIST", Nothing, Nothing, "WorkOrderProjectPackage.UPDATE", Nothing, Nothing)
        If m_displayOption = FrmProjectMain.FormDisplayOptions.RequestHistory Then
            myActions.ModifyActionKey = String.Empty
        End If
        m_treePackages = New CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController(Me.grdPackages.UltraGrid, myActions)
        m_treePackages.UseLoadOnDemand = False
        m_treePackages.GridHeaderClickAction = HeaderClickAction.SortMulti
        m_treePackages.PrimarySearchGuid = detailRecordGuid

        Dim lstModelItems As New Generic.List(Of UniqueModelStateItem)
        lstModelItems.Add(UniqueModelStateItem.CreateForConstant("GUID", detailRecordGuid))
        lstModelItems.Add(UniqueModelStateItem.CreateForConstant("SearchController_SearchGroup", CreateSubOrderSearchFilter()))
        m_treePackages.LoadDataAsync(lstModelItems)
    End Sub

    ''' <summary>
    ''' Does nothing until the first load has finished. It reuses the stored project GUID, so the
    ''' status filter and the project stay the same.
    ''' </summary>
    Public Sub ReloadPackages()
        If m_treePackages.IsDataInitialized = False Then Exit Sub
        LoadPackages(m_treePackages.PrimarySearchGuid)
    End Sub

    ''' <summary>
    ''' Runs after a row activates. Only top-band package rows load fields. Re-activating the
    ''' package already shown returns early, which keeps unsaved edits in the editor.
    ''' </summary>
    Private Sub LoadPackageFields()
        Dim oActiveRow As UltraGridRow = m_grdPackages.ActiveRow

        If oActiveRow.Band IsNot m_grdPackages.Rows.Band Then Exit Sub
        Dim selectedPackageWorkFlowGUID As Guid = GuidHelper.ObjectToGuid(oActiveRow.Cells("GUID").Value)
        Dim selectedPackageGuid As Guid = GuidHelper.ObjectToGuid(oActiveRow.Cells(Common.Schema.WorkPackage.Fields.WRK_PKG_GUID.ToString).Value)

        If selectedPackageWorkFlowGUID = m_selectedPackageGUID Then Exit Sub

        m_selectedPackageGUID = selectedPackageWorkFlowGUID

        ' A cached package is shown again from its edited model, with HasChanges forced to True so
        ' its edits stay marked as unsaved. Otherwise the fields are fetched from the server with
        ' the portal flag False.
        If m_lstAmcFieldsDatatable.ContainsKey(m_selectedPackageGUID) Then
            Dim tempModelState As ModelState = m_lstAmcFieldsDatatable(m_selectedPackageGUID)
            Dim tempDs As System.Data.DataSet = CType(tempModelState.HashTable("SecondaryDataset"), System.Data.DataSet)
            amcFields.Initialize(tempDs, tempDs.Tables(0), tempModelState)
            amcFields.HasChanges = True

        Else
            Dim objMS As New ModelState("WorkProjectPackageFields.SELECT")
            objMS.HashTable("GUID") = m_selectedPackageGUID
            objMS.HashTable("Subscriber Portal") = False
            objMS.HashTable(Common.Schema.WorkPackage.Fields.WRK_PKG_GUID.ToString) = selectedPackageGuid
            If TransferControl(objMS, Me, True) Then
                Dim ds As System.Data.DataSet = CType(objMS.HashTable("SecondaryDataset"), System.Data.DataSet)
                ' Line breaks are removed from Additional_Request_Notes in every row before the
                ' editor is bound.
                If ds.Tables(0).Columns.Contains("Additional_Request_Notes") Then
                    Dim value As String = String.Empty
                    For Each drInfo As DataRow In ds.Tables(0).Rows
                        value = IsItDBNull.GetString(drInfo("Additional_Request_Notes"), False)
                        value = StringManip.RemoveCRLF(value)
                        drInfo("Additional_Request_Notes") = value
                    Next
                End If
                amcFields.Initialize(ds, ds.Tables(0), objMS)
            End If
        End If

        ' Cells are set to ActivateOnly whichever path loaded them. The editor is disabled only in
        ' RequestHistory mode.
        amcFields.MakeReadOnly(Activation.ActivateOnly)

        If m_displayOption = FrmProjectMain.FormDisplayOptions.RequestHistory Then
            amcFields.Enabled = False
        Else
            amcFields.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Package-field edits held in the cache count as unsaved changes, as well as the base form's
    ''' own changes.
    ''' </summary>
    Public Overrides ReadOnly Property HasChanges() As Boolean
        Get
            Return MyBase.HasChanges OrElse m_fieldsHaveChanges
        End Get
    End Property

    ''' <summary>
    ''' Copies rows from the controller's primary table into a clone that keeps its schema and table
    ''' name, so callers can find it as "WorkPackageSelectionList". With getUnselected the rows
    ''' whose Selected column is False are copied. Otherwise the checked rows are copied. The
    ''' Selected column must hold a Boolean value in every row.
    ''' </summary>
    Private Function GetSelectedPackages(Optional ByVal newRowState As DataRowState = DataRowState.Modified,
                                         Optional ByVal getUnselected As Boolean = False) As DataSet
        'Call UpdateData() to commit pending changes from in-place edit on grid - otherwise any changes
        '   that may have been made are lost here!
        m_treePackages.m_ultraGridControl.UpdateData()

        'Get has table to make assignments with from dataset
        Dim myPrimaryDataTable As DataTable = m_treePackages.PrimaryBand.PrimaryDataTable
        Dim selectedRows As DataTable = myPrimaryDataTable.Clone
        Dim strSelected As String = Common.Schema.View.WorkPackageSelectionList.AdditionalFields.Selected.ToString
        Dim selectedOrdinal As Integer = myPrimaryDataTable.Columns(strSelected).Ordinal

        'Loop over rows to find out what should be updated correctly
        For Each drData As DataRow In myPrimaryDataTable.Rows

            If getUnselected Then
                If CType(drData(selectedOrdinal), Boolean) = False Then
                    selectedRows.ImportRow(drData)
                End If
            Else

                If CType(drData(selectedOrdinal), Boolean) = True Then
                    ' Unchanged rows are marked Modified before the import, and ImportRow keeps
                    ' that state. So every checked row reaches the update as modified, even if
                    ' only its checkbox was ticked.
                    If drData.RowState = DataRowState.Unchanged Then drData.SetModified()
                    selectedRows.ImportRow(drData)

                    'Set state to deleted/detached to remove record from batch update group and from source DataTable
                    'This downstream operation will import records (modified) based on this list and copy them to the
                    'view's DataTable.
                    With selectedRows.Rows(selectedRows.Rows.Count - 1)
                        ' For Detached or Deleted, the imported copy is marked deleted. The source
                        ' row in the grid's table is left as it is.
                        Select Case newRowState
                            Case DataRowState.Detached, DataRowState.Deleted
                                .Delete()
                        End Select
                    End With
                End If
            End If

        Next

        Dim dsPackages As New DataSet
        dsPackages.Tables.Add(selectedRows)
        Return dsPackages
    End Function

    ''' <summary>
    ''' Applies a resource-manager approval, rejection or cancellation to the checked packages.
    ''' Already-approved or ordered rows, and rows already in the target state, are filtered out
    ''' with one OK/Cancel prompt per kind. A note is then collected, and one approval record is
    ''' inserted with the remaining packages attached. Any exception, including the two thrown
    ''' below, ends in the error form of the outer Catch.
    ''' </summary>
    Public Sub DoApprovalOrRejectionOrCancel(ByVal whichAction As Unique.CoreBase.ActionBase.IActionBasic,
        ByVal newStatus As Common.Schema.WorkProjectRMApproval.ApprovalStatus, ByVal workProjectGUID As Guid)
        Const NO_APPROVAL_ACTION_ERROR As String = "The internal approval or rejection action is not valid"
        Const BLOCK_APPROVAL_EXPLAIN As String = "One or more of the selected requests have already been approved or an order is already in progress.  Click OK to ignore these requests, or Cancel to Abort."
        Const BLOCK_CANCEL_EXPLAIN As String = "One or more of the selected requests have already been cancelled.  Click OK to ignore these requests, or Cancel to Abort."
        Const BLOCK_REJECT_EXPLAIN As String = "One or more of the selected requests have already been rejected.  Click OK to ignore these requests, or Cancel to Abort."
        Const NOTHING_SELECTED_EXPLAIN As String = "All of the selected requests have already been either approved, started, " & _
                                                    "or cancelled."
        Const NOT_AUTHORIZED_RESOURCE_MNGR As String = "You do not have permission to approve or reject resources because your user account in cairs.net is " & _
            "not set up as a Resource Manager."

        Dim sStatusError As String
        Dim strFieldName As String
        Dim strFieldStatus As String
        Dim strFieldValue As String
        Dim strFieldDate As String
        Dim strFieldUser As String
        Dim strFieldWorkOrderGUID As String
        Dim oStatusView As Common.Schema.WorkProjectRMApproval
        Dim currentUserGUID As Guid

        Try
            ' Only WorkOrderProjectResourceApproval actions are accepted. The column names for the
            ' new approval record come from the WorkProjectRMApproval schema, and status is read
            ' from the Resource_Approval_Status column of each package row.
            If TypeOf whichAction Is Common.Actions.WorkOrderProjectResourceApproval Then
                oStatusView = New Common.Schema.WorkProjectRMApproval
                strFieldName = oStatusView.Fn(Common.Schema.WorkProjectRMApproval.Fields.GUID, False)
                strFieldStatus = oStatusView.Fn(Common.Schema.WorkProjectRMApproval.Fields.Approval_Status, False)
                strFieldValue = oStatusView.Fn(Common.Schema.WorkProjectRMApproval.Fields.Notes, False)
                strFieldDate = oStatusView.Fn(Common.Schema.WorkProjectRMApproval.Fields.Review_Date, False)
                strFieldUser = oStatusView.Fn(Common.Schema.WorkProjectRMApproval.Fields.ResourceManagerGUID, False)
                strFieldWorkOrderGUID = oStatusView.Fn(Common.Schema.WorkProjectRMApproval.Fields.WorkOrderProjectGUID, False)
                sStatusError = Common.Schema.View.WorkPackageList.Fields.Resource_Approval_Status.ToString
            Else
                Throw New ArgumentException(NO_APPROVAL_ACTION_ERROR)
            End If
            'Get current user for various operations
            currentUserGUID = Unique.Framework.SystemSetting.Data.ApplicationData.Privileges.ResourceManagerGUID.GetValueOrDefault(Guid.Empty)
            ' Users without a resource manager GUID in the application privileges get the
            ' not-authorized exception.
            If currentUserGUID = Guid.Empty Then Throw New UniqueException(NOT_AUTHORIZED_RESOURCE_MNGR)

            'Get packages selected for action
            Dim dsSelectedPackages As DataSet = GetSelectedPackages(DataRowState.Modified, False)
            ' Rows are requested as Modified, so none are marked deleted. With none checked, the
            ' no-packages message is shown and nothing is sent.
            If Me.HasPackagesInDataset(dsSelectedPackages, True) = False Then Exit Sub

            'For approval or rejection, filter out modified records that have already been
            'approved or rejected - the record may be outdated as another user could have
            'approved them since the form was loaded
            Dim myDataTable As DataTable = dsSelectedPackages.Tables(0)
            Dim rowsToDelete As New Generic.List(Of DataRow)
            Dim cancelRowsToDelete As New Generic.List(Of DataRow)
            Dim rejectRowsToDelete As New Generic.List(Of DataRow)
            ' A package that is approved or already has an order is always excluded, whatever the
            ' new status. A cancelled package is excluded only from cancellation, and a rejected
            ' one only from rejection. So a rejected package can still be cancelled.
            For Each drPackage As DataRow In myDataTable.Rows
                Dim packageStatus As Common.Schema.WorkProjectRMApproval.ApprovalStatus = _
                    CType(CByte(drPackage.Item(sStatusError)), Common.Schema.WorkProjectRMApproval.ApprovalStatus)
                Dim workOrderGuid As Guid = GuidHelper.ObjectToGuid(drPackage.Item(Common.Schema.View.WorkPackageList.Fields.OrderGUID.ToString))
                If packageStatus = Common.Schema.WorkProjectRMApproval.ApprovalStatus.Approved OrElse _
                       workOrderGuid <> Guid.Empty Then
                    ' The prompt appears only for the first blocked row of each kind. Later rows
                    ' of that kind are excluded silently, and Cancel at any prompt ends the whole
                    ' action.
                    If rowsToDelete.Count = 0 Then
                        If DisplayMessage.ShowMessage(BLOCK_APPROVAL_EXPLAIN, MsgBoxStyle.OkCancel, Nothing) = MsgBoxResult.Cancel Then
                            Exit Sub
                        End If
                    End If
                    rowsToDelete.Add(drPackage)
                ElseIf packageStatus = Common.Schema.WorkProjectRMApproval.ApprovalStatus.Cancelled AndAlso newStatus = Common.Schema.WorkProjectRMApproval.ApprovalStatus.Cancelled Then
                    If cancelRowsToDelete.Count = 0 Then
                        If DisplayMessage.ShowMessage(BLOCK_CANCEL_EXPLAIN, MsgBoxStyle.OkCancel, Nothing) = MsgBoxResult.Cancel Then
                            Exit Sub
                        End If
                    End If
                    cancelRowsToDelete.Add(drPackage)

                ElseIf packageStatus = Common.Schema.WorkProjectRMApproval.ApprovalStatus.Rejected AndAlso newStatus = Common.Schema.WorkProjectRMApproval.ApprovalStatus.Rejected Then
                    If rejectRowsToDelete.Count = 0 Then
                        If DisplayMessage.ShowMessage(BLOCK_REJECT_EXPLAIN, MsgBoxStyle.OkCancel, Nothing) = MsgBoxResult.Cancel Then
                            Exit Sub
                        End If
                    End If
                    rejectRowsToDelete.Add(drPackage)
                End If
            Next

            'Remove pairs that should not be updated
            For Each drToDelete As DataRow In rowsToDelete
                ' Rows are removed after the loop, because removing them while enumerating
                ' myDataTable.Rows would invalidate the enumerator.
                myDataTable.Rows.Remove(drToDelete)
            Next
            For Each drToDelete As DataRow In cancelRowsToDelete
                myDataTable.Rows.Remove(drToDelete)
            Next
            For Each drToDelete As DataRow In rejectRowsToDelete
                myDataTable.Rows.Remove(drToDelete)
            Next

            'Make sure we do not send an empty update when nothing is selected
            If HasPackagesInDataset(dsSelectedPackages, False) = False Then
                ' All checked rows were filtered out, so nothing is left to send.
                DisplayMessage.ShowMessage(NOTHING_SELECTED_EXPLAIN, MsgBoxStyle.Information, Nothing)
                Exit Sub
            End If

            'Before sending, show the reason box to the user to solicit a note for either approval
            'or rejection
            Dim objPrimaryMS As New ModelState(whichAction.InsertBeginKey)
            If TransferControl(objPrimaryMS, Me, True) = False Then Exit Sub

            Dim dtPrimary As DataTable = CType(objPrimaryMS.HashTable("DataSet"), DataSet).Tables(0)

            Dim blReasonRequired As Boolean
            Dim strNoteTitle As String
            Dim strNoteMessage As String
            If newStatus = Common.Schema.WorkProjectRMApproval.ApprovalStatus.Rejected Then
                blReasonRequired = True
                strNoteTitle = "Reason for rejection"
                strNoteMessage = "Please enter a reason for rejecting the selected requests"
            ElseIf newStatus = Common.Schema.WorkProjectRMApproval.ApprovalStatus.Cancelled Then
                blReasonRequired = True
                strNoteTitle = "Reason for cancel"
                strNoteMessage = "Please enter a reason for cancelling the selected requests"
            Else
                blReasonRequired = False
                strNoteTitle = "Project approval notes"
                strNoteMessage = "Please enter any notes related to the approval of the selected requests"
            End If
            Dim oNote As New frmEnterNote
            Dim objReturn As frmEnterNote.ReturnNote
            ' Rejection and cancellation set blReasonRequired, which is passed negated as the
            ' dialog's last argument. Anything other than OK ends the action without sending.
            objReturn = oNote.ShowAddNote(strNoteTitle, strNoteMessage, String.Empty, Not blReasonRequired)
            If objReturn.ReturnValue <> DialogResult.OK Then Exit Sub

            ' First clear the cancel Date and Cancel By values
            For Each dr As DataRow In myDataTable.Rows
                ' Rows whose status byte is 4 get a separate CLEARCANCELDATE action for their
                ' package GUID. This is sent before the approval insert and is not rolled back if
                ' the insert later fails.
                If CType(dr(sStatusError), Byte) = 4 Then
                    Dim package_guid As Guid = GuidHelper.ObjectToGuid(dr.Item("GUID"))
                    Dim obj_updClearCancelDate As New ModelState("WorkProjectPackageFields.UPDATE.CLEARCANCELDATE")
                    obj_updClearCancelDate.HashTable.Add("GUID", package_guid)
                    TransferControl(obj_updClearCancelDate)
                End If
            Next

            'Otherwise assemble data and attach to action
            Dim objNewRow As DataRow = dtPrimary.NewRow
            ' A new GUID is generated for the approval record. An empty note is stored as DBNull,
            ' and the record is linked to this form's record GUID and the current resource
            ' manager.
            objNewRow.Item(strFieldName) = Guid.NewGuid
            objNewRow.Item(strFieldStatus) = newStatus
            If objReturn.Note = String.Empty Then objNewRow.Item(strFieldValue) = DBNull.Value Else objNewRow.Item(strFieldValue) = objReturn.Note
            objNewRow.Item(strFieldDate) = Now
            objNewRow.Item(strFieldWorkOrderGUID) = Me.GuidFieldValue
            objNewRow.Item(strFieldUser) = currentUserGUID
            dtPrimary.Rows.Add(objNewRow)

            ' The same model state is reused. Its key switches from the begin action to the insert
            ' action, and the filtered packages go along as its SecondaryDataset.
            objPrimaryMS.ActionKey = whichAction.InsertKey
            objPrimaryMS.HashTable("SecondaryDataset") = dsSelectedPackages

            Dim dt_PackageSelectionList As DataTable = Nothing
            ' Only after a successful insert are the reject/cancel follow-up run and the grid
            ' reloaded. The returned WorkPackageSelectionList table drives the notes step below.
            If TransferControl(objPrimaryMS, Me, True) Then
                dt_PackageSelectionList = CType(objPrimaryMS.HashTable("WorkPackageSelectionList"), DataTable)
                DoApprovalOrRejectionOrCancel_RejectCancelResource(whichAction, newStatus, workProjectGUID, myDataTable)
                ReloadPackages()
            End If

            ' Update the additional request notes
            If dt_PackageSelectionList IsNot Nothing Then
                ' One model state serves every returned row, and its two GUID entries are
                ' overwritten each time. A failure on one row is shown as a message and the loop
                ' goes on with the next row.
                Dim obj_updAdditionalRequestNotesToWO As New ModelState("WorkProjectPackageFields.UPDATE.AddAdditionalNotesToWO")
                For Each dr As DataRow In dt_PackageSelectionList.Rows
                    Dim wrk_pkg_fld_guid As Guid = GuidHelper.ObjectToGuid(dr.Item(Common.Schema.WorkPackage.Fields.WRK_PKG_FLD_GUID.ToString))
                    Dim wrk_pkg_guid As Guid = GuidHelper.ObjectToGuid(dr.Item(Common.Schema.WorkPackage.Fields.WRK_PKG_GUID.ToString))
                    ' Update the additional request notes to the associated work order
                    obj_updAdditionalRequestNotesToWO.HashTable(Common.Schema.WorkPackageFields.Fields.WRK_PKG_FLD_GUID.ToString) = wrk_pkg_fld_guid
                    obj_updAdditionalRequestNotesToWO.HashTable(Common.Schema.WorkPackage.Fields.WRK_PKG_GUID.ToString) = wrk_pkg_guid
                    Try
                        TransferControl(obj_updAdditionalRequestNotesToWO)
                    Catch ex As Exception
                        DisplayMessage.Show(ex.Message, "Message Box", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    End Try
                Next
            End If

        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Hand, "")
        End Try


    End Sub
    ''' <summary>
    ''' Runs only for resource-approval actions. Rejection and cancellation each have their own
    ''' follow-up, and approval has none.
    ''' </summary>
    Private Sub DoApprovalOrRejectionOrCancel_RejectCancelResource(whichAction As Unique.CoreBase.ActionBase.IActionBasic,
                                                                   newStatus As Common.Schema.WorkProjectRMApproval.ApprovalStatus,
                                                                   workProjectGUID As Guid,
                                                                   dtSelectedPackages As DataTable)
        If TypeOf (whichAction) Is Common.Actions.WorkOrderProjectResourceApproval Then
            If newStatus = Common.Schema.WorkProjectRMApproval.ApprovalStatus.Rejected Then
                DoApprovalOrRejectionOrCancel_RejectResult()
            ElseIf newStatus = Common.Schema.WorkProjectRMApproval.ApprovalStatus.Cancelled Then
                DoApprovalOrRejectionOrCancel_CancelResult(workProjectGUID, dtSelectedPackages)
            End If
        End If
    End Sub
    Private Sub DoApprovalOrRejectionOrCancel_RejectResult()
        ' Passing True reads the unchecked rows, so the row-state argument is not used on this
        ' path. The table name check works because the clone keeps the primary table's name.
        Dim dsAll As DataSet = GetSelectedPackages(Nothing, True)

        If dsAll.Tables.Contains("WorkPackageSelectionList") Then
            Dim dtPackages As DataTable = dsAll.Tables("WorkPackageSelectionList")
            Dim packageStatus As Common.Schema.WorkProjectRMApproval.ApprovalStatus
            Dim WriteResolutionDateInOrder As Boolean = True

            For Each drPackage As DataRow In dtPackages.Rows
                packageStatus = CType(CByte(drPackage.Item(Common.Schema.View.WorkPackageList.Fields.Resource_Approval_Status.ToString)), Common.Schema.WorkProjectRMApproval.ApprovalStatus)
                If packageStatus <> Common.Schema.WorkProjectRMApproval.ApprovalStatus.Rejected Then
                    WriteResolutionDateInOrder = False
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Closes the cancelled packages that have no order, for the given project. An exception
    ''' recorded on the model state is rethrown, so the caller's Catch reports it. If the server
    ''' returns a project close date, it is written into the first row of the detail display table.
    ''' </summary>
    Private Sub DoApprovalOrRejectionOrCancel_CancelResult(workProjectGUID As Guid, dtSelectedPackages As DataTable)
        Dim objPrimaryMS_closePackage As New ModelState("WorkProjectPackageFields.UPDATE.CLOSEPACKAGENOORDER")
        objPrimaryMS_closePackage.HashTable.Add("DataTable", dtSelectedPackages)
        objPrimaryMS_closePackage.HashTable.Add("ProjectGUID", workProjectGUID)
        TransferControl(objPrimaryMS_closePackage)

        If objPrimaryMS_closePackage.Exception IsNot Nothing Then Throw New Exception("Error closing package: " & objPrimaryMS_closePackage.Exception.ToString)

        If objPrimaryMS_closePackage.HashTable.Contains(Common.Schema.WorkProject.Fields.Project_Close_Date.ToString) Then
            Dim completionDate As Date = CDate(objPrimaryMS_closePackage.HashTable(Common.Schema.WorkProject.Fields.Project_Close_Date.ToString))
            amcSubFormDerived.DisplayTable.Rows(0).Item(Common.Schema.WorkProject.Fields.Project_Close_Date.ToString) = completionDate
        End If
    End Sub

    ''' <summary>
    ''' Each row needs both a package GUID and an order GUID, and rows missing either are skipped.
    ''' The package GUID is sent as FileGUID and the order GUID as GUID in one MoveAttachments
    ''' action per row.
    ''' </summary>
    Private Sub MoveAttachmentsFromPackageToOrderTable(ByVal dtPackage As DataTable)
        Dim oViewSelect As New Common.Schema.View.WorkPackageSelectionList
        For Each drPackage As DataRow In dtPackage.Rows
            Dim strFileToBeAttachedGUID As Guid
            strFileToBeAttachedGUID = GuidHelper.ObjectToGuid(drPackage.Item(oViewSelect.Fn(Common.Schema.View.WorkPackageList.Fields.GUID, False)))
            If strFileToBeAttachedGUID = Guid.Empty Then Continue For
            Dim attachFileToOrderGUID As Guid
            attachFileToOrderGUID = GuidHelper.ObjectToGuid(drPackage.Item(oViewSelect.Fn(Common.Schema.View.WorkPackageList.Fields.OrderGUID, False)))
            If attachFileToOrderGUID = Guid.Empty Then Continue For

            Dim objAMC As New ModelState("FileAttachments.UPDATE.MoveAttachments")
            objAMC.HashTable("FileGUID") = strFileToBeAttachedGUID
            objAMC.HashTable("GUID") = attachFileToOrderGUID
            TransferControl(objAMC)
        Next
    End Sub
    ''' <summary>
    ''' Only the first table's row count is checked. The error message is optional, so the approval
    ''' flow can test again after filtering without showing it twice.
    ''' </summary>
    Private Function HasPackagesInDataset(ByVal dsSelectedPackages As DataSet, ByVal showMessageIfNoPackages As Boolean) As Boolean
        If dsSelectedPackages.Tables(0).Rows.Count = 0 Then
            If showMessageIfNoPackages Then
                DisplayMessage.ShowMessage(Me, "There are no packages selected.  Please select one or more packages and try again.", "No packages selected error",
                                           Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons.OK)
            End If
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Fires after BeforeRowActivate has cached the outgoing package's edits, so loading the new
    ''' row's fields does not lose them.
    ''' </summary>
    Private Sub m_grdPackages_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_grdPackages.AfterRowActivate
        LoadPackageFields()
    End Sub

    ''' <summary>
    ''' m_selectedPackageGUID still names the outgoing package here, so the edits are filed under
    ''' the right key. UpdateActiveCell commits a cell still being edited before the model state is
    ''' stored.
    ''' </summary>
    Private Sub m_grdPackages_BeforeRowActivate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowEventArgs) Handles m_grdPackages.BeforeRowActivate
        'Save the field values in case fields were changed if a change happened populate the hastable for that particular package 

        If amcFields.HasChanges Then
            ' Makes the form report unsaved changes even though these edits live outside the main
            ' model. It is reset after the package fields are saved.
            m_fieldsHaveChanges = True
            amcFields.UpdateActiveCell()
            m_lstAmcFieldsDatatable(m_selectedPackageGUID) = amcFields.ModelState
        End If
    End Sub

#Region " Package Transfer Sub-Routines "
    ''' <summary>
    ''' Each bulk order action sends the checked rows, marked Modified, with the given action key.
    ''' Close needs no reason, and the other three actions stop if no reason is given.
    ''' </summary>
    Public Sub CloseSelectedOrders()
        Dim objGeneral As System.Data.DataSet = GetSelectedPackages()
        If HasPackagesInDataset(objGeneral, True) = False Then Exit Sub
        PerformProjectPackageAction("WorkOrderMain.UPDATE.CloseProjectOrders", String.Empty, objGeneral)
    End Sub

    Public Sub CancelSelectedOrders()
        Dim objGeneral As System.Data.DataSet = GetSelectedPackages()
        If HasPackagesInDataset(objGeneral, True) = False Then Exit Sub
        Dim reason As String = ShowTextResponseDialog("Cancel Order", "Why are these work order(s) being cancelled?", "Please supply reason for cancellation.")
        If reason = String.Empty Then Exit Sub
        PerformProjectPackageAction("WorkOrderMain.UPDATE.CancelProjectOrders", reason, objGeneral)
    End Sub

    Public Sub HoldSelectedOrders()
        Dim objGeneral As System.Data.DataSet = GetSelectedPackages()
        If HasPackagesInDataset(objGeneral, True) = False Then Exit Sub
        Dim reason As String = ShowTextResponseDialog("Hold Work Order", "Why are these work order(s) going on hold?", "Please supply reason for hold.")
        If reason = String.Empty Then Exit Sub
        PerformProjectPackageAction("WorkOrderMain.UPDATE.HoldProjectOrders", reason, objGeneral)
    End Sub

    Public Sub ReleaseSelectedOrders()
        Dim objGeneral As System.Data.DataSet = GetSelectedPackages()
        If HasPackagesInDataset(objGeneral, True) = False Then Exit Sub
        Dim reason As String = ShowTextResponseDialog("Release Work Order", "Why are these work order(s) being released from hold?", "Please supply reason for removing from hold.")
        If reason = String.Empty Then Exit Sub
        PerformProjectPackageAction("WorkOrderMain.UPDATE.ReleaseProjectOrders", reason, objGeneral)
    End Sub

    ''' <summary>
    ''' The condition reads as (userReason = String.Empty) = False, so the reason is attached only
    ''' when it is not empty. On success the grid is reloaded to show the new order states.
    ''' </summary>
    Private Sub PerformProjectPackageAction(ByVal actionKey As String, ByVal userReason As String, ByVal dsPackages As System.Data.DataSet)
        'Send action to SQL engine
        Dim objPrimaryMS As New ModelState(actionKey)
        objPrimaryMS.HashTable("DataSet") = dsPackages
        If userReason = String.Empty = False Then objPrimaryMS.HashTable("WorkOrder_ReasonForAction") = userReason
        If TransferControl(objPrimaryMS, Me, True) Then
            ReloadPackages()
        End If
    End Sub

    ''' <summary>
    ''' The Using block disposes the dialog on every path. Any result other than OK returns an empty
    ''' string, which callers treat as abort. ResponseRequired makes the dialog itself ask for text
    ''' before it accepts OK.
    ''' </summary>
    Private Function ShowTextResponseDialog( _
        ByVal formCaption As String, _
        ByVal displayMsg As String, _
        ByVal requiredEntryErrorMessage As String) As String
        Using frmReason As New frmReplyBox
            frmReason.FormCaption = formCaption
            frmReason.DisplayMsg = displayMsg
            frmReason.ResponseRequired = True
            frmReason.RequiredMsg = requiredEntryErrorMessage
            Dim response As System.Windows.Forms.DialogResult
            response = frmReason.ShowDialog
            If response = System.Windows.Forms.DialogResult.OK Then
                Return frmReason.InputText
            Else
                Return String.Empty
            End If
        End Using
    End Function

#End Region

#Region " Create New Trouble Ticket or Work Order "
    Private Function GetWorkOrderInfoObject() As Common.WorkOrderInfo
        ' Wraps the first row of the detail display table, so a loaded record must be present.
        Return New Common.WorkOrderInfo(Me.amcDetails.DisplayTable.Rows(0), True)
    End Function
    Private Sub LogWorkOrderActivity(ByVal orderGUID As Guid, ByVal msg As String, ByVal srcCode As Unique.DTO.Table.WorkOrderActivity.LogSource)
        Dim activityLogger As New clsWorkOrderActivityLogger(orderGUID)
        activityLogger.SourceCode = srcCode
        activityLogger.LogMessage(msg, GetWorkOrderStatus(orderGUID), Nothing)
    End Sub

    Private Function GetWorkOrderStatus(workOrderGUID As Guid) As Common.Schema.WorkOrderMain.CurrentStatus
        Throw New Exception("GetWorkOrderStatus is not available.")
    End Function

#End Region

#Region "Sub Order Search Filter and Related"

    ''' <summary>
    ''' The combo lists the filter names in enum order, and the first entry, All Orders, is
    ''' selected. Selecting it can raise TextChanged before any packages are loaded.
    ''' </summary>
    Private Sub InitSubOrderSearchOptions()
        Dim lstFilterOptions As New Generic.List(Of String)
        InitSubOrderSearchOptions_AddItem(lstFilterOptions, SubOrderFilter.All_Orders)
        InitSubOrderSearchOptions_AddItem(lstFilterOptions, SubOrderFilter.Active_Open_Orders)
        InitSubOrderSearchOptions_AddItem(lstFilterOptions, SubOrderFilter.Orders_On_Hold)
        InitSubOrderSearchOptions_AddItem(lstFilterOptions, SubOrderFilter.Closed_Orders)
        InitSubOrderSearchOptions_AddItem(lstFilterOptions, SubOrderFilter.Cancelled_Orders)
        Me.cboFilterForRows.DataSource = lstFilterOptions
        Me.cboFilterForRows.ActiveRow = Me.cboFilterForRows.Rows(0)
    End Sub
    Private Sub InitSubOrderSearchOptions_AddItem(ByVal lstItems As Generic.List(Of String), ByVal filterOption As SubOrderFilter)
        lstItems.Add(SubOrderFilterText(filterOption))
    End Sub
    ''' <summary>
    ''' Turns an enum name into display text by replacing underscores with spaces, so
    ''' Active_Open_Orders becomes "Active Open Orders". CreateSubOrderSearchFilter compares the
    ''' combo text with the same conversion, so renaming a member changes both sides together.
    ''' </summary>
    Private Function SubOrderFilterText(ByVal filterOption As SubOrderFilter) As String
        Return Replace(filterOption.ToString, "_", " ")
    End Function
    ''' <summary>
    ''' Builds the search group from the combo text. All Orders returns an empty And group, which
    ''' filters nothing. Closed Orders replaces the group with an Or group holding two status
    ''' values, and each other choice adds one equality item on Order_Status.
    ''' </summary>
    Private Function CreateSubOrderSearchFilter() As Group
        Dim searchFilter As New Group(SearchOperator.And)
        Dim oView As New Common.Schema.View.WorkPackageSelectionList
        Dim statusFld As String = oView.Fn(Common.Schema.View.WorkPackageList.Fields.Order_Status, False)
        Dim searchItem As Item
        Select Case Me.cboFilterForRows.Text
            Case SubOrderFilterText(SubOrderFilter.All_Orders)
                'No filter - returns all records
            Case SubOrderFilterText(SubOrderFilter.Active_Open_Orders)
                'Status is open
                searchItem = New Item(statusFld, "=", CByte(0), DbType.Byte, "", SimpleSqlFunctionType.None)
                searchFilter.AddItemToSearch(searchItem)
            Case SubOrderFilterText(SubOrderFilter.Orders_On_Hold)
                'Status is on hold
                searchItem = New Item(statusFld, "=", CByte(2), DbType.Byte, "", SimpleSqlFunctionType.None)
                searchFilter.AddItemToSearch(searchItem)
            Case SubOrderFilterText(SubOrderFilter.Closed_Orders)
                'Status is closed
                searchFilter = New Group(SearchOperator.Or)
                searchItem = New Item(statusFld, "=", CByte(1), DbType.Byte, "", SimpleSqlFunctionType.None)
                searchFilter.AddItemToSearch(searchItem)
                searchItem = New Item(statusFld, "=", CByte(5), DbType.Byte, "", SimpleSqlFunctionType.None)
                searchFilter.AddItemToSearch(searchItem)
            Case SubOrderFilterText(SubOrderFilter.Cancelled_Orders)
                'Status is cancelled
                searchItem = New Item(statusFld, "=", CByte(4), DbType.Byte, "", SimpleSqlFunctionType.None)
                searchFilter.AddItemToSearch(searchItem)
        End Select
        Return searchFilter
    End Function

    ''' <summary>
    ''' Changing the filter reloads packages for the same project. Before the first load has
    ''' finished, the change is ignored.
    ''' </summary>
    Private Sub cboFilterForRows_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboFilterForRows.TextChanged
        If m_treePackages Is Nothing OrElse m_treePackages.IsDataInitialized = False Then Exit Sub
        LoadPackages(m_treePackages.PrimarySearchGuid)
    End Sub

    Private Enum SubOrderFilter
        All_Orders
        Active_Open_Orders
        Orders_On_Hold
        Closed_Orders
        Cancelled_Orders
    End Enum
#End Region

#Region " Order Click Action and Related "
    Private Enum SubOrderClickAction
        SubOrder = 0
        Component = 1
    End Enum

    ''' <summary>
    ''' Name under which the chosen double-click action is stored as a local integer setting. The
    ''' default is 0, which matches SubOrder.
    ''' </summary>
    Private Const mc_SubOrderClickActionKey As String = "GeneralOrderSubOrderClickAction"
    ''' <summary>
    ''' The two options are added before the stored value is applied. If the stored integer is not
    ''' accepted by the option control, the Catch falls back to SubOrder.
    ''' </summary>
    Private Sub InitSubOrderClickActionOptionSet()
        optDoubleClickAction.Items.Add(SubOrderClickAction.SubOrder, "Sub-Order")
        optDoubleClickAction.Items.Add(SubOrderClickAction.Component, "Component")

        Dim msgr As New CAIRS.ControlUtilities.Storage.SimpleSetting.SimpleSettingManager(Of Integer)(0)
        Dim settingValue As Integer = msgr.LoadSetting(mc_SubOrderClickActionKey)
        Try
            optDoubleClickAction.Value = settingValue
        Catch ex As Exception
            optDoubleClickAction.Value = SubOrderClickAction.SubOrder
        End Try

    End Sub

    ''' <summary>
    ''' Stores the choice whenever the value converts to an integer. Values that do not convert are
    ''' not saved.
    ''' </summary>
    Private Sub optDoubleClickAction_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optDoubleClickAction.ValueChanged
        Dim msgr As New CAIRS.ControlUtilities.Storage.SimpleSetting.SimpleSettingManager(Of Integer)(0)
        Dim settingValue As Integer? = ConvHelper.TryInteger(optDoubleClickAction.Value)
        If settingValue.HasValue Then
            msgr.SaveSetting(mc_SubOrderClickActionKey, settingValue.Value)
        End If
    End Sub

    Private ReadOnly Property OrderClickAction() As SubOrderClickAction
        Get
            Return CType(optDoubleClickAction.Value, SubOrderClickAction)
        End Get
    End Property
#End Region

    '-------------------------------------------------
    '   Double-click package to open work order or work package
    '-------------------------------------------------

#Region " Misc Package Related Methods And Events "
    Private Sub m_grdPackages_DoubleClickRow(sender As Object, e As DoubleClickRowEventArgs) Handles m_grdPackages.DoubleClickRow
        DoubleClickPackage(sender, e)
    End Sub

    ''' <summary>
    ''' Opens a new work order or trouble ticket form seeded from the project's first display row.
    ''' The reload handler is attached only when the add form reports True. Otherwise the form is
    ''' disposed.
    ''' </summary>
    Friend Sub CreateSingleOrderTrouble(ByVal isTrouble As Boolean)
        Dim frmMain As New FrmParent_WorkOrderMain(Nothing, isTrouble, Nothing)
        Dim dsPrimary As New Unique.CoreBase.DTO.Transfer.TransferFromDataSet(Of Unique.DTO.Table.WorkProject.DTOBasic)
        frmMain.GeneralOrder = dsPrimary.TransferFromDataRow(Me.amcDetails.DisplayData.Tables(0).Rows(0))

        If frmMain.ShowAddNewForm() = True Then
            AddHandler frmMain.AfterWorkOrderCreated, AddressOf OnAfterWorkOrderCreated
        Else
            ObjectHelper.DisposeExistingObject(frmMain)
            frmMain = Nothing
        End If
    End Sub

    Private Sub OnAfterWorkOrderCreated(sender As Object, e As EventArgs)
        ReloadPackages()
    End Sub

    ''' <summary>
    ''' With a display option other than the enum's zero value, Component mode does nothing. Only
    ''' top-band package rows respond. SubOrder mode opens the package's work order, creating one
    ''' first when needed. Component mode opens the editor for the package's type, but only once the
    ''' package is approved.
    ''' </summary>
    Private Sub DoubleClickPackage(ByVal sender As Object, ByVal e As DoubleClickRowEventArgs)
        If m_displayOption <> 0 Then
            If OrderClickAction = SubOrderClickAction.Component Then Exit Sub
        End If

        Dim myWorkOrderInfo As Common.WorkOrderInfo = GetWorkOrderInfoObject()

        If e.Row.Band Is m_treePackages.PrimaryBand.GridBand Then
            'Open work order or trouble ticket

            Dim schPackage As New Common.Schema.View.WorkPackageList
            Dim PKG_TYPE_CD As String = schPackage.Fn(Common.Schema.View.WorkPackageList.Fields.Package_Type, False)
            Dim PKG_ACTN_BYTE As String = schPackage.Fn(Common.Schema.View.WorkPackageList.Fields.Package_Action, False)
            Dim PKG_GUID As String = schPackage.Fn(Common.Schema.View.WorkPackageList.Fields.GUID, False)
            Dim RAISES_TRBL_FLAG As String = schPackage.Fn(Common.Schema.View.WorkPackageList.Fields.Is_Trouble_Ticket, False)

            Dim packageGuid As Guid = CType(e.Row.Cells(schPackage.Fn(Common.Schema.View.WorkPackageList.Fields.GUID, False)).Value, Guid)
            ' Cells that do not convert to a byte fall back to New_Service for the action and
            ' General_Task for the type.
            Dim packageAction As Common.Schema.ConfigurationPackage.PackageAction = CType(ConvHelper.TryByte(e.Row.Cells(PKG_ACTN_BYTE).Value, CByte(Common.Schema.ConfigurationPackage.PackageAction.New_Service)), Common.Schema.ConfigurationPackage.PackageAction)
            Dim packageType As Common.Schema.ConfigurationPackage.PackageType = CType(ConvHelper.TryByte(e.Row.Cells(PKG_TYPE_CD).Value, CByte(Common.Schema.ConfigurationPackage.PackageType.General_Task)), Common.Schema.ConfigurationPackage.PackageType)

            Dim currentRowManager As CAIRS.ControlUtilities.GridTreeController.UniqueRowManager = Me.m_treePackages.RowManagerForGridRow(e.Row)

            If OrderClickAction = SubOrderClickAction.SubOrder Then
                Dim WO_GUID_COLUMN As String = Common.Schema.View.WorkPackageList.Fields.OrderGUID.ToString
                Dim ORDER_GUID As Guid = GuidHelper.ObjectToGuid(currentRowManager.RelatedDataRow(WO_GUID_COLUMN))
                Dim RAISES_ISSUE As Boolean = ConvHelper.TryBoolean(currentRowManager.RelatedDataRow(RAISES_TRBL_FLAG), False)

                ' A package with no order needs approval unless its status is Cancelled or
                ' Approved, so a Rejected package also gets the approval message. Otherwise an
                ' order is created from this form's data set. The new order GUID, trouble flag and
                ' order number are written into the grid row so it shows the order without a
                ' reload.
                If ORDER_GUID = Guid.Empty Then
                    Dim approvalStatus As Common.Schema.WorkProjectRMApproval.ApprovalStatus = CType(CByte(currentRowManager.RelatedDataRow(Common.Schema.View.WorkPackageList.Fields.Resource_Approval_Status.ToString)), Common.Schema.WorkProjectRMApproval.ApprovalStatus)
                    If PackageNeedsApproval(approvalStatus) = True Then
                        DisplayMessage.ShowMessage("There is no order related to this row.  This package may need to be approved by a TCO or Resource Manager.", MsgBoxStyle.Information, Nothing)
                    Else
                        Dim createOrderMS As New ModelState("PortalRequest.INSERT.Orders")
                        createOrderMS.HashTable("DataSet") = Me.DataSetInModel
                        createOrderMS.HashTable("GUID") = GuidHelper.ObjectToGuid(currentRowManager.RelatedDataRow(Common.Schema.View.WorkPackageList.Fields.GUID.ToString))

                        If TransferControl(createOrderMS, Me, True) = True Then
                            ORDER_GUID = GuidHelper.ObjectToGuid(createOrderMS.HashTable.Item(WO_GUID_COLUMN))
                            currentRowManager.RelatedUltraDataRow.Item(WO_GUID_COLUMN) = ORDER_GUID

                            RAISES_ISSUE = ConvHelper.TryBoolean(createOrderMS.HashTable.Item(RAISES_TRBL_FLAG), False)
                            currentRowManager.RelatedUltraDataRow.Item(RAISES_TRBL_FLAG) = RAISES_ISSUE

                            Dim WO_ODR_NUM As String = Common.Schema.View.WorkPackageList.Fields.Order_Number.ToString
                            currentRowManager.RelatedUltraDataRow.Item(WO_ODR_NUM) = createOrderMS.HashTable.Item(WO_ODR_NUM)
                            RAISES_ISSUE = ConvHelper.TryBoolean(currentRowManager.RelatedDataRow(schPackage.Fn(Common.Schema.View.WorkPackageList.Fields.Is_Trouble_Ticket, False)), False)
                        End If
                    End If
                End If

                ' Still empty when approval is pending or order creation failed, and in both cases
                ' no form opens.
                If ORDER_GUID <> Guid.Empty Then
                    Dim frmMain As New FrmParent_WorkOrderMain(Nothing, RAISES_ISSUE, Nothing)
                    frmMain.ShowForm(ORDER_GUID)
                End If
            Else
                If Common.Schema.View.WorkPackageList.IsPackageApproved(currentRowManager.RelatedDataRow) = False Then
                    DisplayMessage.ShowMessage("The selected package has not been approved yet.  The package must be approved before any work can be performed.", MsgBoxStyle.Information, Nothing)
                    Exit Sub
                End If
                ' The info object is marked as project-linked when the project GUID is not empty.
                ' The package's field list is loaded and attached, and a failed load stops the
                ' double-click.
                Dim myWorkOrderInfoForPackage As New Common.WorkOrderInfo(myWorkOrderInfo.bc, myWorkOrderInfo.ProjectGUID <> Guid.Empty)
                myWorkOrderInfoForPackage.PackageGUID = packageGuid

                Dim objPackageFieldsMS As New ModelState("WorkProjectPackageFields.LIST")
                objPackageFieldsMS.HashTable("GUID") = packageGuid

                If TransferControl(objPackageFieldsMS, Me, True) = False Then Exit Sub

                myWorkOrderInfoForPackage.ModelPackageFields = objPackageFieldsMS

                Select Case packageType
                    Case Common.Schema.ConfigurationPackage.PackageType.Circuit
                        DoubleClickPackage_Circuit(e.Row, schPackage, myWorkOrderInfoForPackage, packageAction)
                    Case Common.Schema.ConfigurationPackage.PackageType.Set_Device
                        DoubleClickPackage_SetDevice(e.Row, schPackage, myWorkOrderInfoForPackage, packageAction)
                    Case Common.Schema.ConfigurationPackage.PackageType.Authorization_Code
                        DoubleClickPackage_AuthCode(e.Row, schPackage, myWorkOrderInfoForPackage, packageAction)
                    Case Common.Schema.ConfigurationPackage.PackageType.Cell_Phone
                        DoubleClickPackage_CellPhone(e.Row, schPackage, myWorkOrderInfoForPackage, packageAction)
                    Case Common.Schema.ConfigurationPackage.PackageType.General_Task
                        DoubleClickPackage_GeneralTask(e.Row, schPackage, myWorkOrderInfoForPackage, packageAction)

                    Case Else
                        DisplayMessage.ShowMessage(Me, "Unrecognized assignment type.  Unable to display related assignment.", "Error",
                                                   Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Hand, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons.OK)
                End Select
            End If

        End If

    End Sub

    ''' <summary>
    ''' Only Cancelled and Approved count as not needing approval. Every other status returns True.
    ''' </summary>
    Private Function PackageNeedsApproval(ByVal approvalStatus As Common.Schema.WorkProjectRMApproval.ApprovalStatus) As Boolean
        If approvalStatus = Common.Schema.WorkProjectRMApproval.ApprovalStatus.Cancelled Then Return False
        If approvalStatus = Common.Schema.WorkProjectRMApproval.ApprovalStatus.Approved Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Replaces the order GUID and order number that the caller set on the form with values from
    ''' the schema-named columns, and attaches the work order info.
    ''' </summary>
    Private Sub DoubleClickPackage__SetWorkOrderInfo(ByVal frmMain As FrmGenericEditMain, ByVal gridRow As UltraGridRow, ByVal schPackage As Common.Schema.View.WorkPackageList, ByVal myWorkOrderInfo As Common.WorkOrderInfo, ByVal actionType As Common.Schema.ConfigurationPackage.PackageAction)
        Dim workOrdGuidCol As String = schPackage.Fn(Common.Schema.View.WorkPackageList.Fields.OrderGUID, False)
        Dim workOrdNumCol As String = schPackage.Fn(Common.Schema.View.WorkPackageList.Fields.Order_Number, False)

        Dim workOrderGUID As Guid = GuidHelper.ObjectToGuid(gridRow.Cells(workOrdGuidCol).Value)
        Dim workOrderNumber As String = CStr(gridRow.Cells(workOrdNumCol).Value)

        frmMain.WorkOrderInfo = myWorkOrderInfo
        frmMain.WorkOrderGUID = workOrderGUID
        frmMain.WorkOrderNumber = workOrderNumber
    End Sub

    ''' <summary>
    ''' The tree controller is reloaded only if it still exists. The handler is then removed, so the
    ''' closed form no longer holds a reference to this form.
    ''' </summary>
    Private Sub PackageComponentFormClosedHandler(ByVal sender As Object, ByVal e As EventArgs)
        If Not m_treePackages.IsDisposed Then m_treePackages.ReloadData()

        Dim frmClosing As Form = TryCast(sender, Form)
        If frmClosing IsNot Nothing Then RemoveHandler frmClosing.FormClosed, AddressOf PackageComponentFormClosedHandler
    End Sub

    ''' <summary>
    ''' An empty record GUID means the component does not exist yet. For New_Service the add form
    ''' opens. For any other action the record is reported as deleted. The close handler is attached
    ''' only when the form was not disposed, so closing it reloads the package grid.
    ''' </summary>
    Private Sub DoubleClickPackage__LoadAndShowForm(ByVal frmMain As FrmGenericEditMain, ByVal recordGuid As Guid,
                                                    ByVal actionType As Common.Schema.ConfigurationPackage.PackageAction, ByVal packageTypeRecordName As String)
        If recordGuid = Guid.Empty Then
            If actionType = Common.Schema.ConfigurationPackage.PackageAction.New_Service Then
                If frmMain.ShowAddNewForm() = False Then
                    frmMain.Dispose()
                    frmMain = Nothing
                End If
            Else
                DisplayMessage.ShowMessage(Me, "The " & packageTypeRecordName & " related to this package has been deleted.",
                                           "Record not found", Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons.OK)
            End If
        Else
            If frmMain.ShowForm(recordGuid) = False Then
                frmMain.Dispose()
                frmMain = Nothing
            End If
        End If

        If frmMain IsNot Nothing Then AddHandler frmMain.FormClosed, AddressOf PackageComponentFormClosedHandler
    End Sub

    ''' <summary>
    ''' Each per-type opener reads the component GUID, order GUID and order number from literal
    ''' column names. It creates the editor with ReloadPackages as its callback, then hands it to
    ''' the shared info and show helpers.
    ''' </summary>
    Private Sub DoubleClickPackage_AuthCode(ByVal gridRow As UltraGridRow, ByVal schPackage As Common.Schema.View.WorkPackageList, ByVal myWorkOrderInfo As Common.WorkOrderInfo, ByVal actionType As Common.Schema.ConfigurationPackage.PackageAction)
        Dim strAuthCodePkgGUIDCol As String = "AuthCodeGUID"
        Dim strOrdGUIDCol As String = "OrderGUID"
        Dim strWorkOrdNumberCol As String = "Order_Number"

        Dim authCodePackageGuid As Guid = GuidHelper.ObjectToGuid(gridRow.Cells(strAuthCodePkgGUIDCol).Value)
        Dim authCodeOrderGuid As Guid = GuidHelper.ObjectToGuid(gridRow.Cells(strOrdGUIDCol).Value)
        Dim orderNumber As String = CStr(gridRow.Cells(strWorkOrdNumberCol).Value)

        Dim frmMain As New FrmAuthCodeMain(New FrmGenericEditMain.Callback(AddressOf ReloadPackages), 0L, Nothing, False)
        frmMain.WorkOrderGUID = authCodeOrderGuid
        frmMain.WorkOrderNumber = orderNumber

        DoubleClickPackage__SetWorkOrderInfo(frmMain, gridRow, schPackage, myWorkOrderInfo, actionType)
        DoubleClickPackage__LoadAndShowForm(frmMain, authCodePackageGuid, actionType, "authorization code")
    End Sub

    Private Sub DoubleClickPackage_CellPhone(ByVal gridRow As UltraGridRow, ByVal schPackage As Common.Schema.View.WorkPackageList, ByVal myWorkOrderInfo As Common.WorkOrderInfo, ByVal actionType As Common.Schema.ConfigurationPackage.PackageAction)
        Dim strCellGUID As String = "CellPhoneGUID"
        Dim strOrdGUIDCol As String = "OrderGUID"
        Dim strWorkOrdNumberCol As String = "Order_Number"

        Dim cellPhonePackageGuid As Guid = GuidHelper.ObjectToGuid(gridRow.Cells(strCellGUID).Value)
        Dim cellPhoneOrderGuid As Guid = GuidHelper.ObjectToGuid(gridRow.Cells(strOrdGUIDCol).Value)
        Dim orderNumber As String = CStr(gridRow.Cells(strWorkOrdNumberCol).Value)

        Dim frmMain As New FrmCellPhoneMain(New FrmGenericEditMain.Callback(AddressOf ReloadPackages), 0L, Nothing)
        frmMain.WorkOrderGUID = cellPhoneOrderGuid
        frmMain.WorkOrderNumber = orderNumber

        DoubleClickPackage__SetWorkOrderInfo(frmMain, gridRow, schPackage, myWorkOrderInfo, actionType)
        DoubleClickPackage__LoadAndShowForm(frmMain, cellPhonePackageGuid, actionType, "cell phone")
    End Sub

    Private Sub DoubleClickPackage_Circuit(ByVal gridRow As UltraGridRow, ByVal schPackage As Common.Schema.View.WorkPackageList, ByVal myWorkOrderInfo As Common.WorkOrderInfo, ByVal actionType As Common.Schema.ConfigurationPackage.PackageAction)
        Dim strCircuitGUID As String = "CircuitGUID"
        Dim strOrdGUIDCol As String = "OrderGUID"
        Dim strWorkOrdNumberCol As String = "Order_Number"

        Dim circuitPackageGuid As Guid = GuidHelper.ObjectToGuid(gridRow.Cells(strCircuitGUID).Value)
        Dim circuitOrderGuid As Guid = GuidHelper.ObjectToGuid(gridRow.Cells(strOrdGUIDCol).Value)
        Dim orderNumber As String = CStr(gridRow.Cells(strWorkOrdNumberCol).Value)

        Dim frmMain As New Frm_SettingsCircuitMain(New FrmGenericEditMain.Callback(AddressOf ReloadPackages), 0L, Nothing)
        frmMain.WorkOrderGUID = circuitOrderGuid
        frmMain.WorkOrderNumber = orderNumber

        DoubleClickPackage__SetWorkOrderInfo(frmMain, gridRow, schPackage, myWorkOrderInfo, actionType)
        DoubleClickPackage__LoadAndShowForm(frmMain, circuitPackageGuid, actionType, "circuit")
    End Sub

    Private Sub DoubleClickPackage_GeneralTask(ByVal gridRow As UltraGridRow, ByVal schPackage As Common.Schema.View.WorkPackageList, ByVal myWorkOrderInfo As Common.WorkOrderInfo, ByVal actionType As Common.Schema.ConfigurationPackage.PackageAction)
        Dim strGeneralTaskGUID As String = "GeneralTaskGUID"
        Dim strOrdGUIDCol As String = "OrderGUID"
        Dim strWorkOrdNumberCol As String = "Order_Number"

        Dim gtPackageGuid As Guid = GuidHelper.ObjectToGuid(gridRow.Cells(strGeneralTaskGUID).Value)
        Dim gtOrderGuid As Guid = GuidHelper.ObjectToGuid(gridRow.Cells(strOrdGUIDCol).Value)
        Dim orderNumber As String = CStr(gridRow.Cells(strWorkOrdNumberCol).Value)

        Dim frmMain As New frmGeneralTaskMain(New FrmGenericEditMain.Callback(AddressOf ReloadPackages), 0L, Nothing)
        frmMain.WorkOrderGUID = gtOrderGuid
        frmMain.WorkOrderNumber = orderNumber

        DoubleClickPackage__SetWorkOrderInfo(frmMain, gridRow, schPackage, myWorkOrderInfo, actionType)
        DoubleClickPackage__LoadAndShowForm(frmMain, gtPackageGuid, actionType, "general task")
    End Sub

    ''' <summary>
    ''' A set device can be of three kinds. An AS5300 GUID is checked first and a Cisco GUID second,
    ''' and only when both are empty is the set-management helper used, with the set main GUID. That
    ''' helper reports through ReloadPackages as well.
    ''' </summary>
    Private Sub DoubleClickPackage_SetDevice(ByVal gridRow As UltraGridRow, ByVal schPackage As Common.Schema.View.WorkPackageList, ByVal myWorkOrderInfo As Common.WorkOrderInfo, ByVal actionType As Common.Schema.ConfigurationPackage.PackageAction)
        Dim strSetMainGuidCol As String = "SetMainGUID"
        Dim strAS5300GuidCol As String = "AS5300PhoneGUID"
        Dim strCiscoGuidCol As String = "CiscoPhoneGUID"
        Dim strOrdGUIDCol As String = "OrderGUID"
        Dim strWorkOrdNumberCol As String = "Order_Number"

        Dim setMainGuid As Guid = GuidHelper.ObjectToGuid(gridRow.Cells(strSetMainGuidCol).Value)
        Dim as5300Guid As Guid = GuidHelper.ObjectToGuid(gridRow.Cells(strAS5300GuidCol).Value)
        Dim ciscoGuid As Guid = GuidHelper.ObjectToGuid(gridRow.Cells(strCiscoGuidCol).Value)
        Dim workOrderGUID As Guid = GuidHelper.ObjectToGuid(gridRow.Cells(strOrdGUIDCol).Value)
        Dim workOrderNumber As String = CStr(gridRow.Cells(strWorkOrdNumberCol).Value)

        If as5300Guid <> Guid.Empty Then
            Dim frmAS5 As New FrmAS5300Main(New FrmGenericEditMain.Callback(AddressOf ReloadPackages), 0L, Nothing)
            frmAS5.WorkOrderGUID = workOrderGUID
            frmAS5.WorkOrderNumber = workOrderNumber

            DoubleClickPackage__SetWorkOrderInfo(frmAS5, gridRow, schPackage, myWorkOrderInfo, actionType)
            DoubleClickPackage__LoadAndShowForm(frmAS5, as5300Guid, actionType, "AS5300 Device")
        ElseIf ciscoGuid <> Guid.Empty Then
            Dim frmCisco As New FrmCiscoPhoneMain(New FrmGenericEditMain.Callback(AddressOf ReloadPackages), 0L, Nothing)
            frmCisco.WorkOrderGUID = workOrderGUID
            frmCisco.WorkOrderNumber = workOrderNumber

            DoubleClickPackage__SetWorkOrderInfo(frmCisco, gridRow, schPackage, myWorkOrderInfo, actionType)
            DoubleClickPackage__LoadAndShowForm(frmCisco, ciscoGuid, actionType, "Cisco Device")
        Else
            Dim frmSetDevEdit As New FrmSetManagementList.EditRecordHelper
            frmSetDevEdit.WorkOrderInfoObject = myWorkOrderInfo
            frmSetDevEdit.WorkOrderGUID = workOrderGUID
            frmSetDevEdit.WorkOrderNumber = workOrderNumber

            If setMainGuid = Guid.Empty Then
                If actionType = Common.Schema.ConfigurationPackage.PackageAction.New_Service Then
                    frmSetDevEdit.ShowAddNewForm(New FrmGenericEditMain.Callback(AddressOf ReloadPackages))
                Else
                    DisplayMessage.ShowMessage(Me, "The set device related to this package has been deleted.",
                                               "Record not found", Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons.OK)
                End If
            Else
                ' If the data needed for the set record cannot be loaded, nothing opens.
                If frmSetDevEdit.LoadDataNeededForShow(setMainGuid, Me) = False Then Exit Sub
                frmSetDevEdit.ShowSetRecordFromSettings(New FrmGenericEditMain.Callback(AddressOf ReloadPackages))
            End If
        End If
    End Sub

#End Region

    '-------------------------------------------------
    '   Toggle Selection
    '-------------------------------------------------

    Private Sub btnToggleSelection_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnToggleSelection.Click
        'This procedure doesn't work in conjunction with single-click cell push's on the
        'grid, so you should not introduce ANY cell click actions on the grid to avoid
        'messing up the toggle for the press button.
        Dim newState As Nullable(Of Boolean) = Nothing
        ' The first row's current value decides the new state for every row. If the first row is
        ' checked, all rows are cleared, otherwise all are checked. Only the grid's top-level rows
        ' are changed.
        Dim selectionField As String = Common.Schema.View.WorkPackageSelectionList.AdditionalFields.Selected.ToString
        For Each objRow As Infragistics.Win.UltraWinGrid.UltraGridRow In m_grdPackages.Rows
            ' newState is set only once, from the first row, and never read from later rows.
            If newState Is Nothing Then newState = (ConvHelper.TryBoolean(objRow.Cells(selectionField).Value, False) = False)
            objRow.Cells(selectionField).Value = newState.Value
        Next
    End Sub

#Region " General, Additional Notes and Derived Text Fields "

    ''' <summary>
    ''' Copies the Notes and Description columns of the detail editor into their text boxes after
    ''' each load.
    ''' </summary>
    Private Sub InitGeneralDescriptionAndNotes()
        'Populate Long Note from Notes field
        CAIRS.UICore.TextSyncHelper.AmcToTextBox(Me.amcSubFormDerived, "Notes", Me.txtNotes)
        CAIRS.UICore.TextSyncHelper.AmcToTextBox(Me.amcSubFormDerived, "Description", Me.txtDescription)
    End Sub

    ''' <summary>
    ''' Edits made in the detail grid are passed on to the matching text box. The TextChanged
    ''' handlers below send text box edits back, so the two views stay in step.
    ''' </summary>
    Private Sub amcSubFormDerived_GridAfterCellUpdate(ByVal e As CellEventArgs) Handles amcSubFormDerived.GridAfterCellUpdate
        'Cascade changes from amc to Text Boxes
        Select Case e.Cell.Column.Key
            Case "Notes"
                CAIRS.UICore.TextSyncHelper.CellToTextBox(e.Cell, Me.txtNotes)
            Case "Description"
                CAIRS.UICore.TextSyncHelper.CellToTextBox(e.Cell, Me.txtDescription)
        End Select
    End Sub

    ''' <summary>
    ''' Every keystroke in the text box is written to the Description column of the detail editor.
    ''' </summary>
    Private Sub txtDescription_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtDescription.TextChanged
        CAIRS.UICore.TextSyncHelper.TextBoxToAmc(Me.txtDescription, Me.amcSubFormDerived, "Description")
    End Sub

    ''' <summary>
    ''' Every keystroke in the text box is written to the Notes column of the detail editor.
    ''' </summary>
    Private Sub txtNotes_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtNotes.TextChanged
        CAIRS.UICore.TextSyncHelper.TextBoxToAmc(Me.txtNotes, Me.amcSubFormDerived, "Notes")
    End Sub

#End Region

End Class
