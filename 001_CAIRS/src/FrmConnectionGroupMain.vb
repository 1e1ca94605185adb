' Hosts one connection-group record in a ribbon-driven parent window, showing its details and a
' set of child report and list windows. GetSettings builds the ribbon at construction, and
' ManageCustomActions routes each tool click by its key string to a handler. Child windows are
' created on first request, cached in the m_frm fields and reused afterwards; the path list,
' assignments, fill-percentage and availability views are refreshed together by
' ModifyPathRange_RefreshLists after range edits or subform updates. The merge utility runs in two
' steps: a merge list window calls back into UtilityMergeConnections with the chosen record, and
' that sends a model state through WinController, showing any conflicts in the nested
' FrmMergeConflicts list. Path-range and merge actions first require the record to exist and to
' have no unsaved changes.
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports Unique
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.WPF
Imports Unique.CoreBase
Imports Unique.DTO.Table.ActionSecurity
Imports Unique.Utilities

Public Class FrmConnectionGroupMain

    ''' <summary>
    ''' Form level constant for Ribbon button keys.
    ''' </summary>
    ''' <remarks></remarks>
    Private Class CustomKeys
        ''' <summary>
        ''' The string values, not the constant names, must match between the tools registered in
        ''' GetSettings and the cases in ManageCustomActions; some values differ from their names,
        ''' such as "Fill Percentage" and "Building Service".
        ''' </summary>
        Public Const ViewDetails As String = "ViewDetails"
        Public Const ViewSites As String = "ViewSites"
        Public Const ViewAssignments As String = "ViewAssignments"
        Public Const ViewAvailability As String = "ViewAvailability"
        Public Const ViewFillPercentage As String = "Fill Percentage"
        Public Const ViewBuildingService As String = "Building Service"
        Public Const ViewTerminalReport As String = "ViewTerminalReport"
        Public Const ViewConnectivityReport As String = "ViewConnectivityReport"
        Public Const Paths As String = "Paths"
        Public Const EditPath As String = "PathEdit"
        Public Const AddPathRange As String = "AddPathRange"
        Public Const ModifyPathRange As String = "ModifyPathRange"
        Public Const DeletePathRange As String = "DeletePathRange"
        Public Const UtilityMergeConnections As String = "UtilityMergeConnections"
        Public Const AddGPSLocation As String = "Add GPS Location"
    End Class

    ''' <summary>
    ''' Read-only error list shown when a merge fails, where double-clicking a row opens whichever
    ''' of the two conflicting records the clicked column belongs to.
    ''' </summary>
    Private Class FrmMergeConflicts
        Inherits CAIRSDetailsListForm
        Sub New(ByVal mySettings As TabListHelper)
            MyBase.New(mySettings)
        End Sub
        ''' <summary>
        ''' Uses the column under the cursor to pick the source or the other side of the mismatch,
        ''' then opens an editor chosen by that side's type text.
        ''' </summary>
        Protected Overrides Sub DoubleClickRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs)
            Dim p_row As UltraGridRow
            Dim idColumnName As String
            Dim displayColumnName As String
            Dim recordGuid As Guid
            Dim value As String
            ' Group-by and other non-data rows carry no record, so they are ignored.
            If Not e.Row.IsDataRow Then
                Return
            End If
            ' The event args give only the row, so the clicked column is found from the cursor's
            ' screen position; a click outside any column does nothing.
            Dim p_column As UltraGridColumn = ControlUtilities.WinGridUtility.UltraGridHelper.GetColumnFromPoint(GridControl1.UltraGrid, Cursor.Position, True, True)
            If p_column Is Nothing Then
                Return
            End If
            Dim errorSchema As New Schema.MergeMismatchError
            Select Case p_column.Key
                ' Only the Source_Item_Name and Source_Type columns select the source side; every
                ' other column, for example Other_Type, selects the other side and reads
                ' OtherGuid.
                Case errorSchema.Fn(Schema.MergeMismatchError.Fields.Source_Item_Name), errorSchema.Fn(Schema.MergeMismatchError.Fields.Source_Type)
                    displayColumnName = errorSchema.Fn(Schema.MergeMismatchError.Fields.Source_Type)
                    idColumnName = errorSchema.Fn(Schema.MergeMismatchError.Fields.SourceGuid)
                Case Else
                    displayColumnName = errorSchema.Fn(Schema.MergeMismatchError.Fields.Other_Type)
                    idColumnName = errorSchema.Fn(Schema.MergeMismatchError.Fields.OtherGuid)
            End Select
            p_row = e.Row
            recordGuid = GuidHelper.ObjectToGuid(p_row.GetCellValue(idColumnName))
            ' A row whose selected side has no record id opens nothing.
            If recordGuid = Guid.Empty Then
                Return
            End If
            ' The displayed type text is compared with the AssignmentTypeAsString strings; a type
            ' that matches none falls through to the base double-click handling.
            value = p_row.GetCellText(e.Row.Band.Columns(displayColumnName))
            Select Case value
                Case AssignmentList.AssignmentTypeAsString(AssignmentList.AssignmentType.Circuit)
                    ' The form is disposed only when ShowForm returns False; on success it stays
                    ' open as its own window.
                    Dim connectionForm As New Frm_SettingsSegmentMain(Nothing, 1, Nothing, Nothing)
                    If Not connectionForm.ShowForm(recordGuid) Then
                        connectionForm.Dispose()
                    End If
                Case AssignmentList.AssignmentTypeAsString(AssignmentList.AssignmentType.Set_Device)
                    ' Set devices open through a helper that must load its data with this list as
                    ' owner before showing; if loading fails, nothing is shown.
                    Dim connectionForm As New FrmSetManagementList.EditRecordHelper
                    If Not connectionForm.LoadDataNeededForShow(recordGuid, Me) Then
                        Return
                    End If
                    ' SetMainCallback has an empty body, so closing the set editor triggers no
                    ' refresh of this list.
                    connectionForm.ShowSetRecordFromSettings(AddressOf SetMainCallback)
                Case AssignmentList.AssignmentTypeAsString(AssignmentList.AssignmentType.Cisco_Device)
                    Dim connectionForm As New FrmCiscoPhoneMain(Nothing, 0, Nothing)
                    If Not connectionForm.ShowForm(recordGuid) Then
                        connectionForm.Dispose()
                    End If
                Case AssignmentList.AssignmentTypeAsString(AssignmentList.AssignmentType.AS5300_Device)
                    Dim connectionForm As New FrmAS5300Main(Nothing, 0, Nothing)
                    If Not connectionForm.ShowForm(recordGuid) Then
                        connectionForm.Dispose()
                    End If
                Case Else
                    MyBase.DoubleClickRow(sender, e)
            End Select
        End Sub
        Private Sub SetMainCallback()
        End Sub
    End Class

#Region "State variables"
    ''' <summary>
    ''' Each child window stays Nothing until first shown; the Show methods that check a load result
    ''' dispose it and reset the field to Nothing when loading fails, so the next click tries again.
    ''' </summary>
    Private m_frmAssignments As FrmConnectionGroupAssignmentList
    Private m_frmAvailability As FrmConnectionPathAvailability
    Private m_frmFillPercentage As FrmConnectionFillPercentage
    Private m_frmServiceReport As FrmConnectionBuildingService
    Private m_frmSites As FrmGenericSiteListAssoc
    Private m_frmMerge As FrmConnectionGroupMergeConnectionListDetail
    Private m_frmConnectionTerminalReport As FrmConnectionTerminalReport
    Private m_frmConnectionConnectivityReport As FrmConnectionConnectivityReport
#End Region
    ''' <summary>
    ''' The new ConnectionGroup and the ribbon settings for displayOption are handed to the base
    ''' form before InitializeComponent runs.
    ''' </summary>
    Sub New(ByVal p_callBack As Callback, ByVal displayOption As Long, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        ' This call is required by the Windows Form Designer.
        MyBase.New(p_callBack, New ConnectionGroup(), GetSettings(displayOption), deleteFunction)
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' Initialize toolbar buttons to be used with this form.
    ''' </summary>
    ''' <remarks></remarks>
    Private Shared Function GetSettings(ByVal displayOption As Long) As ControlUtilities.UltraToolbar.ToolHelper
        ' Shared because it is called inside the MyBase.New arguments, before any instance state
        ' exists.
        Dim settings As ControlUtilities.UltraToolbar.ToolHelper = New ControlUtilities.UltraToolbar.ToolHelper("Connection", 0)
        settings.FormDisplayOptions = displayOption
        settings.BeginNewGroup()
        settings.AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.Connections_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        settings.AddStateButtonTool(CustomKeys.ViewSites, "Sites", My.Resources.Images.Sites_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        settings.AddStateButtonTool(CustomKeys.ViewAssignments, "Path Assignments", My.Resources.Images.path_assignments_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        ' The history toggle joins the Show group, so it sits beside General, Sites and Path
        ' Assignments.
        AddHistoryStateButtonTool(settings)
        settings.FinishNewGroup("Show", "Show", False)
        settings.BeginNewGroup()
        settings.AddStateButtonTool(CustomKeys.ViewAvailability, "Path Availability", My.Resources.Images.Connections_information_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        settings.AddStateButtonTool(CustomKeys.ViewFillPercentage, "Fill Percentage", My.Resources.Images.Fill_Percentage_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        settings.AddStateButtonTool(CustomKeys.ViewBuildingService, "Building Service", My.Resources.Images.Building_Service_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        settings.AddStateButtonTool(CustomKeys.ViewTerminalReport, "Terminal Report", My.Resources.Images.Building_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        settings.AddStateButtonTool(CustomKeys.ViewConnectivityReport, "Connectivity Report", My.Resources.Images.Building_Service_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        settings.FinishNewGroup("Quick Stats", "Quick Stats", False)
        settings.BeginNewGroup()
        settings.AddButtonTool(CustomKeys.AddGPSLocation, "Add GPS Location", My.Resources.Images.Building_search_32, RibbonToolSize.Large, False, Nothing, False, True, -1)
        settings.FinishNewGroup("GPSLocation", "Location", False)
        settings.BeginNewGroup()
        ' With displayOption 1 the three range buttons are left out, but the Paths group is still
        ' finished, so it is created without them.
        If Not settings.FormDisplayOptions = 1 Then
            settings.AddButtonTool(CustomKeys.AddPathRange, "Add Range", My.Resources.Images.Connections_add_32, RibbonToolSize.Large, False, Nothing, False, True, -1)
            settings.AddButtonTool(CustomKeys.ModifyPathRange, "Modify Range", My.Resources.Images.Connections_configuration_32, RibbonToolSize.Large, False, Nothing, False, True, -1)
            settings.AddButtonTool(CustomKeys.DeletePathRange, "Delete Range", My.Resources.Images.Connections_delete_32, RibbonToolSize.Large, False, Nothing, False, True, -1)
        End If
        settings.FinishNewGroup(CustomKeys.Paths, "Connection Paths", False)
        ' Marks the General toggle as the one tied to the details view.
        settings.ViewDetailsStateToolKey = CustomKeys.ViewDetails
        AddFileAttachmentsGroup(settings, New ConnectionGroup)
        settings.BeginNewGroup()
        ' The merge tool only opens the merge list; the merge itself runs later from
        ' UtilityMergeConnections.
        settings.AddButtonTool(CustomKeys.UtilityMergeConnections, "Merge Connections", My.Resources.Images.Connections_configuration_32, RibbonToolSize.Large, False, "Merges connections from other sites with this connection.", False, True, -1)
        settings.FinishNewGroup("Utilities", "Utilities", False)
        Return settings
    End Function

    ''' <summary>
    ''' Stub for manually setting custom actions
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        ' Tool keys not handled here, such as file attachments and history, are passed on to the
        ' base implementation.
        Select Case e.Tool.Key
            Case CustomKeys.ViewDetails
                ShowDetailsFromRibbon()
            Case CustomKeys.ViewSites
                ShowSites()
            Case CustomKeys.ViewAssignments
                ShowAssignments()
            Case CustomKeys.ViewAvailability
                ShowAvailability()
            Case CustomKeys.ViewFillPercentage
                ShowFillPercentage()
            Case CustomKeys.ViewBuildingService
                ShowBuildingService()
            Case CustomKeys.ViewTerminalReport
                ShowTerminalReport()
            Case CustomKeys.ViewConnectivityReport
                ShowConnectivityReport()
            Case CustomKeys.EditPath
                ' Edits the record selected in the path list tab of the details form.
                FrmDetails.TabPathListManager.EditSelectedRecord()
            Case CustomKeys.AddPathRange
                AddPathRange()
            Case CustomKeys.DeletePathRange
                DeletePathRange()
            Case CustomKeys.ModifyPathRange
                ModifyPathRange()
            Case CustomKeys.UtilityMergeConnections
                ShowMergeConnections()
            Case CustomKeys.AddGPSLocation
                AddGPSLocation()
            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub

    Private Sub AddGPSLocation()

        ' The work is done by the details form, which holds the record's fields.
        FrmDetails.AddGPSLocation()

    End Sub

#Region "Merge Connection"
    ''' <summary>
    ''' Callback from the merge list window; selectedRecord is the connection in another site that
    ''' is merged into the current one.
    ''' </summary>
    Private Sub UtilityMergeConnections(ByVal selectedRecord As System.Guid)

        ' A new record has no stored identity to merge into, so the utility stops here.
        If m_frmDetails.IsNewRecord Then
            DisplayMessage.ShowMessage("This utility is not available for new records.", MsgBoxStyle.Information, Nothing)
            Exit Sub
        End If

        ' The name is read only to show it in the warning message below.
        Dim connectionName As String = AMC.CurrentFieldValue(Schema.ConnectionGroup.Fields.Name.ToString, True, False, False).ToString
        Dim recordGuid As System.Guid = GuidFieldValue

        ' The merge works on stored data, so unsaved edits must be saved first; answering No or a
        ' failed save cancels the merge.
        If m_frmDetails.HasChanges Then
            If DisplayMessage.ShowMessage("The current record must be saved before proceeding.  Save now?", MsgBoxStyle.YesNo, Nothing) = MsgBoxResult.No Then
                Exit Sub
            End If

            If SaveAll(False) = False Then
                Exit Sub
            End If

        End If

        ' OKCancel with the second button as default means pressing Enter cancels this
        ' irreversible action.
        If DisplayMessage.Show("WARNING!!  There is no undo for this action!  This utility will merge the connection, " & connectionName & ", with connections that have the same name in other sites.  Matching paths and the related connection in the other site will be deleted.  If there are merge conflicts, those conflicts must be resolved by manually deleting or editing one of the conflicting records.", "Utility Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Error, MessageBoxDefaultButton.Button2) <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        Dim myModelState As ModelState
        ' The model state names the server action and carries both records under the keys GUID and
        ' RelatedGUID.
        myModelState = New ModelState("ConnectionGroup.DELETE.MergeConnectionsBySite")
        myModelState.HashTable("GUID") = recordGuid
        myModelState.HashTable("RelatedGUID") = selectedRecord

        ' On success an optional Notification_Message from the action is shown and the details are
        ' reloaded, because the merge changed paths behind this form.
        If WinController.TransferControl(myModelState, Me, True) Then
            If myModelState.HashTable.Contains("Notification_Message") Then
                DisplayMessage.ShowMessage(myModelState.HashTable("Notification_Message").ToString, MsgBoxStyle.Information, Nothing)
            End If
            If m_frmDetails.LoadDetails(GuidFieldValue, m_frmDetails.m_parentSearchGuid) Then
                SaveThenNew_AfterNew(GuidFieldValue)
            Else
                DisplayMessage.ShowMessage("Failed to reload data on primary form.", MsgBoxStyle.Information, Nothing)
            End If
        Else
            ' On failure the user may open the returned dataset as a read-only FrmMergeConflicts
            ' list, where each conflict can be opened by double-click.
            If ShowDatasetInReadonlyList_ShouldShowList(myModelState, True, "Would you like to view the error details?", "Error Details") Then
                Dim listHelper As CAIRSDetailsListForm.TabListHelper = ShowDatasetInReadonlyList_CreateHelper(My.Resources.Images.Connections_24, True, "Error Details")
                Dim listForm As New FrmMergeConflicts(listHelper)
                ShowDatasetInReadonlyList_LoadAndShowForm(listForm, myModelState)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the merge list for the current record; the merge itself starts when that list calls
    ''' UtilityMergeConnections.
    ''' </summary>
    Private Sub ShowMergeConnections()

        If m_frmDetails.IsNewRecord Then
            DisplayMessage.ShowMessage("This utility is not available for new records", MsgBoxStyle.Information, Nothing)
            ShowDetailsAltFormFailed()
            Exit Sub
        End If

        ' Created once with UtilityMergeConnections as its callback and reused on later clicks.
        If m_frmMerge Is Nothing Then
            m_frmMerge = New FrmConnectionGroupMergeConnectionListDetail(AddressOf UtilityMergeConnections)
            m_frmMerge.MdiParent = Me
        End If

        ' The list is reloaded with the current record id and name on every show, so it follows
        ' the record shown in the details form.
        Dim connectionName As String = m_frmDetails(Schema.ConnectionGroup.Fields.Name.ToString, True, False).ToString
        m_frmMerge.LoadList(m_frmDetails.GuidFieldValue, connectionName)
        ShowSubForm(m_frmMerge)

    End Sub

    ''' <summary>
    ''' Add and delete refresh the dependent lists and then call InitCallBack; modify only refreshes
    ''' the lists.
    ''' </summary>
    Private Sub AddPathRange()

        ' Stops unless the record exists and any pending changes were saved.
        If TestModifyRangeAllowed() Then
            Dim rangeForm = New FrmConnectionManagePathRange
            If rangeForm.ShowAddRange(m_frmDetails.GuidFieldValue, Me) = Windows.Forms.DialogResult.OK Then
                ModifyPathRange_RefreshLists()
                InitCallBack()
            End If
        End If
    End Sub

    Private Sub DeletePathRange()

        If TestModifyRangeAllowed() Then
            Dim rangeForm = New FrmConnectionManagePathRange
            If rangeForm.ShowDeleteRange(m_frmDetails.GuidFieldValue, Me) = Windows.Forms.DialogResult.OK Then
                ModifyPathRange_RefreshLists()
                InitCallBack()
            End If
        End If
    End Sub

    Private Sub ModifyPathRange()

        If TestModifyRangeAllowed() Then
            Dim rangeForm = New FrmConnectionManagePathRange
            If rangeForm.ShowModifyRange(m_frmDetails.GuidFieldValue, Me) = Windows.Forms.DialogResult.OK Then
                ' Unlike add and delete, a modified range is followed by no InitCallBack call.
                ModifyPathRange_RefreshLists()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Re-entrancy guard: a refresh can raise further update events that lead back into
    ''' ModifyPathRange_RefreshLists, and this flag makes those nested calls return at once.
    ''' </summary>
    Private m_inRefresh As Boolean

    ''' <summary>
    ''' frmToSkip is the window that reported the change, which already shows current data and so is
    ''' not refreshed again.
    ''' </summary>
    Private Sub ModifyPathRange_RefreshLists(Optional ByVal frmToSkip As Form = Nothing)
        If m_inRefresh Then
            Exit Sub
        End If

        m_inRefresh = True

        Try
            If frmToSkip IsNot FrmDetails Then
                ' The path list and the assignments list are refreshed through CloseCallBack,
                ' while fill percentage and availability reload their data by record id; windows
                ' never opened are skipped.
                FrmDetails.TabPathListManager.CloseCallBack()
            End If

            If m_frmAssignments IsNot Nothing Then
                If frmToSkip IsNot m_frmAssignments Then
                    m_frmAssignments.CloseCallBack()
                End If
            End If

            If m_frmFillPercentage IsNot Nothing Then
                If frmToSkip IsNot m_frmFillPercentage Then
                    m_frmFillPercentage.LoadData(m_frmDetails.GuidFieldValue)
                End If
            End If

            If m_frmAvailability IsNot Nothing Then
                If frmToSkip IsNot m_frmAvailability Then
                    m_frmAvailability.LoadData(m_frmDetails.GuidFieldValue)
                End If
            End If
        Finally
            ' Cleared in Finally so an exception during a refresh does not block every later
            ' refresh.
            m_inRefresh = False
        End Try
    End Sub

    ''' <summary>
    ''' The details form is the path-list variant and is registered for update events, so its
    ''' changes reach SubformDataUpdatedHandler.
    ''' </summary>
    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        CreateDetailsForm = New FrmConnectionGroupDetailsWithPathList(m_deleteFunction)
        AddFormUpdatedHandlerForTabForm(CreateDetailsForm)
    End Function

    Private ReadOnly Property FrmDetails As FrmConnectionGroupDetailsWithPathList
        Get
            ' DirectCast relies on m_frmDetails being the type created in CreateDetailsForm.
            Return DirectCast(m_frmDetails, FrmConnectionGroupDetailsWithPathList)
        End Get
    End Property
#End Region

#Region "SubForms"
    Private Sub ShowBuildingService()
        ' The building service report is left to the shared helper instead of the lazy pattern
        ' used by the other Show methods.
        CreateAndShowSubForm(m_frmServiceReport)
    End Sub

    Private Sub ShowAssignments()
        If m_frmAssignments Is Nothing Then
            ' The assignments list is loaded through the Connectivity.LIST.ByConnectionGroup list
            ' for the current record.
            m_frmAssignments = New FrmConnectionGroupAssignmentList("Connectivity.LIST.ByConnectionGroup")
            m_frmAssignments.MdiParent = Me
            If m_frmAssignments.LoadData(m_frmDetails.GuidFieldValue) = False Then
                m_frmAssignments.Dispose()
                m_frmAssignments = Nothing
                Exit Sub
            End If
            ' Registering for updates lets edits in the assignments list refresh the other path
            ' views.
            AddFormUpdatedHandlerForTabForm(m_frmAssignments)
        End If
        ShowSubForm(m_frmAssignments)
    End Sub

    Private Sub ShowAvailability()
        If m_frmAvailability Is Nothing Then
            m_frmAvailability = New FrmConnectionPathAvailability
            m_frmAvailability.MdiParent = Me
            If m_frmAvailability.LoadData(m_frmDetails.GuidFieldValue) = False Then
                m_frmAvailability.Dispose()
                m_frmAvailability = Nothing
                Exit Sub
            End If
            AddFormUpdatedHandlerForTabForm(m_frmAvailability)
        End If
        ShowSubForm(m_frmAvailability)
    End Sub

    Private Sub ShowFillPercentage()
        If m_frmFillPercentage Is Nothing Then
            m_frmFillPercentage = New FrmConnectionFillPercentage
            ' The ribbon display option is passed on so the report matches this window's mode.
            m_frmFillPercentage.FormDisplayOption = FormDisplayOption
            m_frmFillPercentage.MdiParent = Me
            If m_frmFillPercentage.LoadData(m_frmDetails.GuidFieldValue) = False Then
                m_frmFillPercentage.Dispose()
                m_frmFillPercentage = Nothing
                ' Fill percentage and terminal report call ShowDetailsAltFormFailed when loading
                ' fails; assignments and availability do not.
                ShowDetailsAltFormFailed()
                Exit Sub
            End If
            AddFormUpdatedHandlerForTabForm(m_frmFillPercentage)
        End If
        ShowSubForm(m_frmFillPercentage)
    End Sub

    Private Sub ShowTerminalReport()
        ' The terminal report is not registered for update events, so its changes trigger no
        ' refresh of other lists.
        If m_frmConnectionTerminalReport Is Nothing Then
            m_frmConnectionTerminalReport = New FrmConnectionTerminalReport
            m_frmConnectionTerminalReport.FormDisplayOption = FormDisplayOption
            m_frmConnectionTerminalReport.MdiParent = Me
            If m_frmConnectionTerminalReport.LoadData(m_frmDetails.GuidFieldValue) = False Then
                m_frmConnectionTerminalReport.Dispose()
                m_frmConnectionTerminalReport = Nothing
                ShowDetailsAltFormFailed()
                Exit Sub
            End If
        End If
        ShowSubForm(m_frmConnectionTerminalReport)
    End Sub
    Private Sub ShowConnectivityReport()
        If m_frmConnectionConnectivityReport Is Nothing Then
            m_frmConnectionConnectivityReport = New FrmConnectionConnectivityReport
            m_frmConnectionConnectivityReport.FormDisplayOption = FormDisplayOption
            m_frmConnectionConnectivityReport.MdiParent = Me
            ' Loads asynchronously without a result check, so the window is always shown, even
            ' before its data arrives.
            m_frmConnectionConnectivityReport.LoadListAsync(m_frmDetails.GuidFieldValue)
        End If
        ShowSubForm(m_frmConnectionConnectivityReport)
    End Sub
    Private Sub ShowSites()
        If m_frmSites Is Nothing Then
            m_frmSites = New FrmGenericSiteListAssoc(New ConnectionGroup)
            m_frmSites.MdiParent = Me
            ' Uses the base form's GuidFieldValue, where the other Show methods read it from the
            ' details form.
            m_frmSites.LoadListAsync(GuidFieldValue)
        End If
        ShowSubForm(m_frmSites)
    End Sub

    ''' <summary>
    ''' Returns True only for an existing record with no unsaved changes, saving them first if the
    ''' user agrees; declining or a failed save returns False.
    ''' </summary>
    Private Function TestModifyRangeAllowed() As Boolean
        If MyBase.RecordExistsVerification() = False Then
            Return False
        End If

        If m_frmDetails IsNot Nothing AndAlso m_frmDetails.HasChanges Then
            If DisplayMessage.Show("Before adding/changing/deleting connection paths, all changes must be saved." & vbCrLf & "Would you like to save changes now?", "Save changes", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                If SaveAll(False) = False Then
                    Return False
                End If
            Else
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Site associations are saved as part of the record's save, using the sites window, which is
    ''' Nothing if it was never opened.
    ''' </summary>
    Protected Overrides Function SaveAll_AfterSave(ByRef formWillCloseAfterSuccessfulSave As Boolean) As Boolean
        Return SaveStandardDataForm(m_frmSites)
    End Function

    ''' <summary>
    ''' Only updates from the assignments list or the details form refresh the path views, and the
    ''' sender is skipped as the form to refresh; every sender is then passed to the base handler.
    ''' </summary>
    Protected Overloads Overrides Sub SubformDataUpdatedHandler(ByVal sender As Object)

        Dim p_form As Form = TryCast(sender, Form)

        If p_form IsNot Nothing Then

            If (sender Is m_frmAssignments) Then
                ModifyPathRange_RefreshLists(p_form)
            ElseIf (sender Is FrmDetails) Then
                ModifyPathRange_RefreshLists(p_form)
            End If

        End If

        MyBase.SubformDataUpdatedHandler(sender)

    End Sub

#End Region

    ''' <summary>
    ''' Used to determine what actions should be disabled when this object is disabled.
    ''' </summary>
    ''' <remarks></remarks>
    Shared Function RelatedActions() As ActionSecurityGroup
        ' The group is built by assigning to the function name, so the value returned is the group
        ' after every Add call below.
        RelatedActions = New ActionSecurityGroup(New ConnectionGroup)

        RelatedActions.AddActionClass(New ConnectionPath, "Connection Path")
        RelatedActions.AddActionClass(New Unique.CAIRS.Common.Actions.Connectivity, "Connectivity")
        RelatedActions.AddActionClass(New TerminalConnection, "Terminal Report")
        ' Terminal appearances are linked by their insert action only, not by the whole action
        ' class.
        RelatedActions.AddActionItemKey(New TerminalConnectionPath, "Terminal Appearances", ActionTypes.InsertKey, ActionInterfaceTypes.Basic_Actions)

        ' Adds the activity log actions to the same group.
        FrmActivityLogByRecord.RelatedActionsAdd(RelatedActions)

        ' Both form layout classes are listed under the same Form Layout name.
        RelatedActions.AddActionClass(New FormLayout, "Form Layout")
        RelatedActions.AddActionClass(New FormSharedLayout, "Form Layout")

    End Function

End Class
