' Lists switches for the Switch Sync menu and opens a sync window for the selected one. Only
' listing and editing are offered; CreateNewRecord just shows a message. Before editing, the form
' asks the controller whether the user's profile is associated with the switch. It then records
' the switch type and name so CreateNewEditForm can pass them to Frm_SettingsSwitchSyncMain.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities

Public Class Frm_SettingsDataSyncCenter
  Inherits CAIRSMenuListForm

#Region " Windows Form Designer generated default instance "

  Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
    MyBase.New(Settings, e)
    'This call is required by the Windows Form Designer.
    InitializeComponent()

    'Add any initialization after the InitializeComponent() call

  End Sub

#End Region

#Region " Static methods avaliable in TilesMenu "

  Public Shared Function Settings() As CAIRSMenuListForm.MenuListHelper

    Dim listHelper As New CAIRSMenuListForm.MenuListHelper

    ' Set the Icon
    listHelper.BannerImage = My.Resources.Images.Data_Sync_Center_16
    listHelper.Caption = "Switch Sync"

    ' Create the ImageList
    Dim imagelist As New ImageList
    imagelist.TransparentColor = Color.Transparent
    ' Set the Icons for Actions
    imagelist.Images.Add("select", My.Resources.Images.Data_Sync_Center_16)
    ' Add the ImageList to the Helper
    listHelper.ImageList = imagelist

    ' Only a list action is registered; there are no insert or delete codes.
    listHelper.ActionItems.List = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("SwitchSync.LIST", -1, Nothing)

    Return listHelper
  End Function

  Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup

    ' Sync actions, switch script actions and switch request actions form one security group.
    Dim actionGroup As Unique.CAIRS.Common.Actions.ActionSecurityGroup = New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.SwitchSync())
    Unique.CAIRS.Common.Actions.SwitchScript.RelatedActionsAdd(actionGroup)
    Unique.CAIRS.Common.Actions.SwitchRequest.RelatedActionsAdd(actionGroup)

    Return actionGroup
  End Function

  Public Shared Function RelatedManagementActions() As Unique.Utilities.Menu.IActionSecurityGroup

    ' Management actions form a separate group, built from SwitchSyncManagement alone.
    Dim actionGroup As Unique.CAIRS.Common.Actions.ActionSecurityGroup = New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.SwitchSyncManagement())
    Unique.CAIRS.Common.Actions.SwitchSyncManagement.RelatedActionsAdd(actionGroup)

    Return actionGroup
  End Function

#End Region

  Public Overrides Function SetViews(Optional ByVal testOnly As Boolean = False) As Boolean
    ' If test only return true
    If testOnly Then Return True

    Dim switch As New Unique.CAIRS.Common.Schema.Switch

    Dim l_table As DataTable
    If TypeOf Me.grdPickList.UltraGrid.DataSource Is DataTable Then
      l_table = CType(Me.grdPickList.UltraGrid.DataSource, DataTable)
    Else
      Dim l_dataSet As DataSet = CType(Me.grdPickList.UltraGrid.DataSource, DataSet)
      ' A grid with no data set bound returns success without setting views.
      If l_dataSet Is Nothing Then Return True
      l_table = l_dataSet.Tables(0)
    End If

    If l_table IsNot Nothing Then
      If l_table.Rows.Count > 0 Then
        For Each C As DataColumn In l_table.Columns
          ' Every column except GUID and Switch_Name gets a view.
          If C.ColumnName <> CStr("GUID") Then
            If C.ColumnName <> switch.Fn(Unique.CAIRS.Common.Schema.Switch.Fields.Switch_Name, False) Then SetView(C.ColumnName, C.Caption)
          End If
        Next
      End If
    End If

    Return True

  End Function

  Protected Overrides Sub EditSelectedRecord()
    Try
      ' The no-selection message does not stop the method; the single-row test below then skips
      ' the edit.
      If SelectedRowsInGrid < 1 Then DisplayMessage.ShowMessage("Please select a record to edit.", MsgBoxStyle.Information, Nothing)
      If grdPickList.UltraGrid.Selected.Rows.Count = 1 AndAlso grdPickList.UltraGrid.Selected.Rows(0).IsDataRow Then
        Dim tmp As Object = grdPickList.UltraGrid.Selected.Rows(0).Cells("GUID").Value
        Dim targetGUID As Guid = CType(tmp, Guid)

        ' The controller fills the model state's IsTrue entry; False means the profile is not
        ' associated with the switch, and the edit window is not opened.
        Dim modelState As New ModelState("SwitchSync.SELECT.CHECKPROFILESWITCHASSOCIATIONS")
        modelState.HashTable.Add("SwitchGUID", targetGUID)
        WinController.TransferControl(modelState, Me, True)
        Dim result As Boolean = CType(modelState.HashTable("IsTrue"), Boolean)
        If result = False Then
          DisplayMessage.ShowMessage("User profile does not have permission to this switch.", MsgBoxStyle.OkOnly, Nothing)
          Exit Sub
        End If

        ' These fields must be set before CreateNewEditForm, whose constructor call reads them;
        ' Switch_Type is cast straight to the enum.
        m_switchType = CType(grdPickList.UltraGrid.Selected.Rows(0).Cells("Switch_Type").Value, Unique.DTO.Table.Switch.SwitchType)
        m_switchName = CStr(grdPickList.UltraGrid.Selected.Rows(0).Cells(Unique.CAIRS.Common.Schema.Switch.Fields.Switch_Name.ToString()).Value)

        Dim editForm As FrmGenericEditMain = CreateNewEditForm()
        editForm.ShowForm(targetGUID)
      End If
    Catch exp As UniqueException
      ' Application exceptions are shown as warnings, and any other exception as an error.
      DisplayMessage.ShowErrorForm(Me, exp, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Warning, "")
    Catch exc As Exception
      DisplayMessage.ShowErrorForm(Me, exc, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
    End Try
  End Sub

  'Creates a new record for the object whose details are displayed by the CreateNewEditForm form
  Protected Overrides Sub CreateNewRecord()
    ' Adding is refused here, so a switch record can only be opened from the list.
    DisplayMessage.ShowMessage("New records cannot be created for this action.", MsgBoxStyle.Information, Nothing)
  End Sub

  ''' <summary>
  ''' Taken from the last selected row and passed on by CreateNewEditForm.
  ''' </summary>
  Private m_switchType As Unique.DTO.Table.Switch.SwitchType
  Private m_switchName As String

  Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
    Return New Frm_SettingsSwitchSyncMain(AddressOf CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord, m_switchType, m_switchName)
  End Function
End Class
