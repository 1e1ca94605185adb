' Hosts the editing window for a TDM-to-VoIP conversion project. The base edit form is built with
' a ribbon of project tools, and each tool click goes to a handler that opens a sub-form, shows a
' dialog, or sends a named ModelState request through WinController. Once details load, the switch
' and association-set GUIDs are copied from the main grid into the details form, then a request
' removes deleted TDM numbers from the project. Saving writes the grid's add/modify control first,
' under the insert or update key chosen when the details form was created, then the details form's
' own changes.
Imports Unique.CAIRS.Common.DBToXml
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Actions

Public Class FrmTdmToVoipProjectMain : Inherits FrmGenericEditMain

  ''' <summary>
  ''' Tool keys. GetSettings registers the tools under these keys and ManageCustomActions matches
  ''' clicks against them, so a key must stay the same in both places.
  ''' </summary>
  Public Const VIEWDETAILS As String = "ViewDetails"
  Public Const APPENDFROMCAIRSNUMBERS As String = "FromCairs"
  Public Const REMOVENUMBERS As String = "RemoveNumbers"
  Public Const MASKNEWNUMBERS As String = "MaskNewNumbers"
  Public Const APPENDFROMSPREADSHEET As String = "FromSpread"
  Public Const CONVERSIONLOG As String = "ConvLog"
  Public Const FAILEDITEMS As String = "faileditems"
  Public Const RESETERRORS As String = "reseterrors"
  Public Const CONVERT As String = "convert"
  Public Const UPDATEPROJECT As String = "UpdateProject"
  ''' <summary>
  ''' Sub-forms cached for reuse: each is created and loaded for the project GUID only on first
  ''' open, and later opens show the same instance without reloading.
  ''' </summary>
  Dim m_FrmFailed As FrmTdmToVoipFailedItems
  Dim m_ConversionLog As FrmTdmToVoipProjectConversionLog
  ''' <summary>
  ''' Set in CreateDetailsForm and passed by SaveAll as the action key for saving the grid control.
  ''' </summary>
  Dim m_AmcMainActionKey As String


  Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal displayOption As Long, deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
    ' The toolbar settings come from a shared function because they must be passed to the base
    ' constructor before the instance exists.
    MyBase.New(p_callBack, New Unique.CAIRS.Common.Actions.TdmToVoipProject, GetSettings(displayOption), deleteFunction)

    InitializeComponent()

  End Sub

  Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
    ' An empty DetailRecordGUID means a new record, so saves use the INSERT key; any existing
    ' record uses UPDATE.
    If Me.DetailRecordGUID = Guid.Empty Then
      Me.m_AmcMainActionKey = "TdmToVoipProject.INSERT"
    Else
      Me.m_AmcMainActionKey = "TdmToVoipProject.UPDATE"
    End If
    Dim TdmToVoipProjectDetails As New FrmTdmToVoipProjectDetails

    Return TdmToVoipProjectDetails

  End Function

  Protected Overrides Sub ShowFormAfterDetailsLoadedSuccessfully()
    ' Order matters: the base class shows the form first, then the details form gets its GUIDs,
    ' then the cleanup request runs using the details form's GUID.
    MyBase.ShowFormAfterDetailsLoadedSuccessfully()
    LoadDetailsFormWithNecessaryPropertiesFromMain()
    FindAndRemoveDeletedTdmNumbersFromProject()
  End Sub

  Private Sub LoadDetailsFormWithNecessaryPropertiesFromMain()
    Dim detailsForm As FrmTdmToVoipProjectDetails = Me.m_frmDetails
    ' Every value is read from row 0 of the grid, which holds the project record, and ObjectToGuid
    ' converts each cell value to a Guid.
    detailsForm.ProjectGuid = Unique.Utilities.GuidHelper.ObjectToGuid(AMC.TheGrid.Rows(0).Cells(View.TdmToVoipProjectToSwitch.Fields.GUID.ToString).Value)

    detailsForm.ToSwitchGuid = Unique.Utilities.GuidHelper.ObjectToGuid(AMC.TheGrid.Rows(0).Cells(View.TdmToVoipProjectToSwitch.Fields.To_SwitchGuid.ToString).Value)
    detailsForm.FromSwitchGuid = Unique.Utilities.GuidHelper.ObjectToGuid(AMC.TheGrid.Rows(0).Cells(View.TdmToVoipProjectToSwitch.Fields.From_SwitchGuid.ToString).Value)
    detailsForm.AssociationSetNewGuid = Unique.Utilities.GuidHelper.ObjectToGuid(AMC.TheGrid.Rows(0).Cells(View.TdmToVoipProjectToSwitch.Fields.Association_Set_For_New.ToString).Value)
    detailsForm.AssociationSetExistingGuid = Unique.Utilities.GuidHelper.ObjectToGuid(AMC.TheGrid.Rows(0).Cells(View.TdmToVoipProjectToSwitch.Fields.Association_Set_For_Existing.ToString).Value)
  End Sub

  Private Sub FindAndRemoveDeletedTdmNumbersFromProject()
    ' WinController dispatches on the request name, and the project GUID travels in the hash table
    ' under the key "GUID".
    Dim modelState As New Unique.Utilities.ModelState("TdmToVoipProjectItems.DELETE.FindAndRemoveNonExistentTdmNumbers")
    modelState.HashTable("GUID") = m_frmDetails.GuidFieldValue
    WinController.TransferControl(modelState)
  End Sub

  ''' <summary>
  ''' Builds three ribbon groups: Show (General, Conversion Log, Failed Items), Import (Project
  ''' Numbers) and Conversion Actions. The default Save-and-New action is hidden.
  ''' </summary>
  Private Shared Function GetSettings(displayOption As Long, Optional switchType As Unique.DTO.Table.Switch.SwitchType = Unique.DTO.Table.Switch.SwitchType.Unknown) As CAIRS.ControlUtilities.UltraToolbar.ToolHelper

    Dim frmSettings As New CAIRS.ControlUtilities.UltraToolbar.ToolHelper("Import", displayOption)
    frmSettings.FormDisplayOptions = displayOption
    frmSettings.HideDefaultSaveAndNewAction = True
    frmSettings.BeginNewGroup()
    frmSettings.AddStateButtonTool(VIEWDETAILS, "General", My.Resources.Images.DataFillApply32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
    frmSettings.AddStateButtonTool(CONVERSIONLOG, "Conversion Log", My.Resources.Images.History_24_Configuration, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, "Shows conversion history of the project", "StaySelected", False)
    ' A segmented popup: clicking the button part raises FAILEDITEMS, while its menu entry raises
    ' RESETERRORS.
    Dim tool As Infragistics.Win.UltraWinToolbars.PopupMenuTool = frmSettings.AddPopupMenuTool(FAILEDITEMS, "Failed Items", My.Resources.Images.Circuit_error_24, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.SegmentedStateButton)
    frmSettings.AddToolToPopupMenu(tool, RESETERRORS, "Clear And Reset Failed Items", My.Resources.Images.General_Error_Log_32, Nothing)
    frmSettings.FinishNewGroup("Show", "Show", False)
    frmSettings.BeginNewGroup()
    frmSettings.AddStateButtonTool(APPENDFROMCAIRSNUMBERS, "Import", My.Resources.Images.Data_Sync_Center_24, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, "Import existing Cairs.Net TDM sets", "StaySelected", False)
    frmSettings.AddStateButtonTool(REMOVENUMBERS, "Remove Checked Sets", My.Resources.Images.Delete_Feature_24, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, "Remove checked project numbers from project", "StaySelected", False)
    frmSettings.AddStateButtonTool(MASKNEWNUMBERS, "Mask Checked New Numbers", My.Resources.Images.Global_Changes_24, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, "Create mask for the New Number field on check items", "StaySelected", False)
    frmSettings.FinishNewGroup("Import", "Project Numbers", False)
    frmSettings.BeginNewGroup()
    frmSettings.AddStateButtonTool(CONVERT, "Run Conversion", My.Resources.Images.Go_24, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, "Runs Conversion", "StaySelected", False)
    frmSettings.FinishNewGroup("ConversionActions", "Conversion Actions", False)

    Return frmSettings

  End Function

  Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
    ' Keys not listed here are ignored by this handler.
    Select Case e.Tool.Key
      Case VIEWDETAILS
        ShowGeneralDetails()
      Case APPENDFROMCAIRSNUMBERS
        ShowExistingSetPicklist()
      Case MASKNEWNUMBERS
        MaskCheckedNumbers()
      Case REMOVENUMBERS
        RemoveCheckedNumbers()
      Case FAILEDITEMS
        LoadFailedItemsForm()
      Case RESETERRORS
        ResetErrorsForProject()
      Case CONVERSIONLOG
        LoadConversionLog()
      Case CONVERT
        RunConversion()
    End Select

  End Sub


  Private Sub LoadFailedItemsForm()
    ' LoadData runs only when the form is first created, so reopening it shows the data as it was
    ' first loaded.
    If (m_FrmFailed Is Nothing) Then
      m_FrmFailed = New FrmTdmToVoipFailedItems()
      m_FrmFailed.LoadData(Me.GuidFieldValue)
    End If
    With m_FrmFailed
      .FormDisplayOption = Me.FormDisplayOption
      .MdiParent = Me
    End With
    Me.ShowSubForm(m_FrmFailed)
    ResizeForm()
  End Sub

  Private Sub ResizeForm()
    ' Switching to Normal and back to Maximized re-applies the maximized layout after a sub-form
    ' is shown. A form that is not maximized is left as it is.
    If (Me.WindowState = FormWindowState.Maximized) Then
      Me.WindowState = FormWindowState.Normal
      Me.WindowState = FormWindowState.Maximized
    End If
  End Sub

  Private Sub ResetErrorsForProject()
    ' The reset request is followed by RefreshForm so the grid shows the cleared statuses.
    Dim modelState As New Unique.Utilities.ModelState("TdmToVoipProjectItems.UPDATE.ResetErrorConversionStatuses")
    modelState.HashTable("GUID") = m_frmDetails.GuidFieldValue
    WinController.TransferControl(modelState)
    Me.RefreshForm()
  End Sub

  Private Sub LoadConversionLog()
    If (m_ConversionLog Is Nothing) Then
      m_ConversionLog = New FrmTdmToVoipProjectConversionLog()
      m_ConversionLog.LoadData(Me.GuidFieldValue)
    End If
    With m_ConversionLog
      .FormDisplayOption = Me.FormDisplayOption
      .MdiParent = Me
    End With
    Me.ShowSubForm(m_ConversionLog)
    ResizeForm()
  End Sub

  Private Sub RunConversion()
    Dim detailsForm As FrmTdmToVoipProjectDetails = Me.m_frmDetails
    ' Conversion is refused while unsaved edits exist, so it always runs on saved data. Afterwards
    ' the converted rows are locked and the form is refreshed.
    If (Me.HasChanges()) Then
      MessageBox.Show("Please save the changes to this project before proceeding.")
    Else
      detailsForm.RunConversion()
      detailsForm.MakeConvertedRowsNonEditable()
      Me.RefreshForm()
    End If
  End Sub

  Private Sub ShowExistingSetPicklist()
    Dim detailForm As FrmTdmToVoipProjectDetails = Me.m_frmDetails
    ' The switch GUIDs are read again from grid row 0, not from the details form's properties.
    Dim fromSwitchGuid = Unique.Utilities.GuidHelper.ObjectToGuid(AMC.TheGrid.Rows(0).Cells(View.TdmToVoipProjectToSwitch.Fields.From_SwitchGuid.ToString).Value)
    Dim toSwitchGuid = Unique.Utilities.GuidHelper.ObjectToGuid(AMC.TheGrid.Rows(0).Cells(View.TdmToVoipProjectToSwitch.Fields.To_SwitchGuid.ToString).Value)
    Using frm As New FrmSearchExisitingSetsForTdmToVoipProjectImport(fromSwitchGuid, toSwitchGuid)
      Dim searchTitleSwitchName = frm.SwitchDto.SwitchName
      frm.GridSearchControl1.BannerLabelText = String.Format("Existing TDM Sets, (Switch: {0})", searchTitleSwitchName)
      frm.UltraGrid1.DisplayLayout.GroupByBox.Hidden = True
      ' Numbers are imported only on OK, using the dialog's parameters and its switch-filtered
      ' search group. The details are then reloaded so the new rows appear. The Using block
      ' disposes the dialog either way.
      If (frm.ShowDialog() = DialogResult.OK) Then
        detailForm.ImportNumbers(frm.GetParams(), frm.SearchGroupWithSwitchFilter())
        detailForm.LoadDetails(Me.GuidFieldValue)
      End If
    End Using
  End Sub

  Private Sub ShowGeneralDetails()
    MyBase.ShowDetails(True)
    ' Ensures the details form fills the window after the base class shows it.
    If m_frmDetails.Dock <> DockStyle.Fill Then
      m_frmDetails.Dock = DockStyle.Fill
    End If

  End Sub

  Friend Overrides Function HasChanges() As Boolean

    ' Pending edits in either the grid's add/modify control or the details form count as changes.
    If m_frmDetails.amcDetails.HasChanges Then
      Return True
    ElseIf m_frmDetails.HasChanges Then
      Return True
    End If
    Return False
  End Function


  ''' <summary>
  ''' Returns False at the first failed save, so a grid-control failure leaves the details unsaved.
  ''' The callback and the close happen only after both parts succeed.
  ''' </summary>
  Friend Overloads Overrides Function SaveAll(ByVal closeAfterSave As Boolean) As Boolean

    If m_frmDetails.amcDetails.HasChanges Then
      If CType(m_frmDetails.amcDetails, AddModifyDisplayControl).Save(m_AmcMainActionKey, True, True) = False Then
        Return False
      End If

    End If

    If m_frmDetails.HasChanges Then
      If CType(m_frmDetails, FrmTdmToVoipProjectDetails).SaveDetails(True) = False Then
        Return False
      End If

    End If

    Me.InitCallBack()

    If closeAfterSave Then
      Me.Close()
    End If
    Return True

  End Function

  Private Sub MaskCheckedNumbers()
    Using frm As New FrmTdmToVoipProjectNumberMask
      If (frm.ShowDialog() = DialogResult.OK) Then
        Dim myForm = CType(m_frmDetails, FrmTdmToVoipProjectDetails)
        ' The front and back digits from the dialog form the mask written into the New Number
        ' field of each checked row.
        myForm.SetNewNumberMaskOnChecked(frm.FrontDigits(), frm.BackDigits)
      End If
    End Using

  End Sub

  Private Sub RemoveCheckedNumbers()
    ' Only OK goes ahead; after removal the details are reloaded so the removed rows disappear.
    Dim result = MessageBox.Show("Are you sure you want to remove the checked items? You cannot undo this action.", "Verify Delete", MessageBoxButtons.OKCancel)
    If (result = DialogResult.OK) Then
      Dim myForm = CType(m_frmDetails, FrmTdmToVoipProjectDetails)
      myForm.RemovedCheckedItems()
      myForm.LoadDetails(Me.DetailRecordGUID)
    End If
  End Sub
End Class
