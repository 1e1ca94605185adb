' Opens an editor window for one system setting, chosen by name and category. The toolbar
' configuration is built before the base edit form exists. ShowForm creates a detail tab and loads
' the setting into it, and shows this form only if that load succeeds; otherwise the form closes
' itself. Only the description and value columns stay editable. The e-mail password value is
' masked. Changing the billing system setting to Dynamic or Hybrid shows a notice.
Imports CAIRS.ControlUtilities
Imports Unique.Utilities
Imports Unique.Meta.Base
Imports Unique.Meta
Imports Unique.DTO.Table

Public Class Frm_SettingsSystemSettingsDetailsGenMenu
    Inherits FrmGenericEditMain

    Public Sub New(ByVal p_Callback As Callback, ByVal displayOption As Int64)
        ' GetSettings must be Shared because it runs as an argument to MyBase.New, before any
        ' instance member may be used.
        MyBase.New(p_Callback, String.Empty, String.Empty, "SystemSettings.SELECT", "SystemSettings.UPDATE", Nothing, GetSettings(displayOption))

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Main.PositionToMainForm(Me, True)
    End Sub

    Private Shared Function GetSettings(ByVal displayOption As Int64) As UltraToolbar.ToolHelper
        Dim tmp As UltraToolbar.ToolHelper = New UltraToolbar.ToolHelper("System Setting", displayOption)
        tmp.HideDefaultDeleteAction = True
        tmp.HideDefaultSaveAndNewAction = True
        tmp.HideRefreshAction = True
        tmp.FormDisplayOptions = displayOption
        Return tmp
    End Function

    Public Function ShowForm(ByVal settingName As String, ByVal category As String) As Boolean
        m_detailRecordGUID = DetailRecordGUID
        Dim newFrmDetails As Frm_TabSystemSettingsDetailsGenMenu = New Frm_TabSystemSettingsDetailsGenMenu

        m_frmDetails = newFrmDetails
        ' The caption is copied before loading, so it is already in place when the details are
        ' shown.
        m_frmDetails.amcDetails.Caption = m_Toolbar.SettingsToolHelper.FormCaption

        ' Showing waits for a successful load, so a setting with no matching record never opens an
        ' empty window.
        If newFrmDetails.LoadDetails(settingName, category) Then
            Me.IsMdiContainer = True
            MyBase.Show()
            ShowDetails(False)

            'HRM-609 Password masking
            If (settingName.Equals("User_Password") And category.Equals("EMail")) Then
                ApplyMaskToFields(m_frmDetails.amcDetails)
            End If

            Return True
        Else
            Me.Close()
            Return False
        End If
    End Function

    'HRM-609 Password masking
    Private Sub ApplyMaskToFields(ByVal amcDetails As AddModifyDisplayControl)
        Dim Sys_Set As New Unique.CAIRS.Common.Schema.SystemSettings
        ' This resolves the grid column key of the setting value field, which is then given a
        ' password-style editor.
        Dim UserPW As String = Sys_Set.Fn(Unique.CAIRS.Common.Schema.SystemSettings.Fields.Setting_Value, False)

        Dim txtBox As New Infragistics.Win.UltraWinEditors.UltraTextEditor
        txtBox.PasswordChar = "*"c
        ' Only the grid display is masked; the stored value is unchanged.
        amcDetails.TheGrid.Rows.Band.Columns(UserPW).EditorControl = txtBox
    End Sub

    Protected Overrides Sub GridOverrideCellEditModeOnDetailsForm(ByVal columnName As String, ByRef cellEditMode As Infragistics.Win.UltraWinGrid.Activation)

        Select Case columnName
            Case Unique.CAIRS.Common.Schema.SystemSettings.Fields.System_Setting_Description.ToString
                MyBase.GridOverrideCellEditModeOnDetailsForm(columnName, cellEditMode)
            Case Unique.CAIRS.Common.Schema.SystemSettings.Fields.Setting_Value.ToString
                MyBase.GridOverrideCellEditModeOnDetailsForm(columnName, cellEditMode)
            Case Else
                ' ActivateOnly lets cells in all other columns be selected but not edited.
                cellEditMode = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
        End Select
    End Sub

#Region "Trigger additional processing if setting change is received"

    Private Sub FrmDetails_GridAfterCellUpdate(sender As Object, e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles m_frmDetails.GridAfterCellUpdate
        Dim objSysSet_Live As New Unique.DTO.Table.SystemSettings.SchemaName

        If e.Cell.Column.Key = objSysSet_Live.FnSettingValue(False) Then
            If StringManip.ObjectToCStr(e.Cell.Row.Cells.Item(objSysSet_Live.FnSettingName(False)).Value) = "Official Billing System" Then
                ' EditorResolved gives the value just entered. The message only informs the user
                ' and does not cancel the edit.
                Dim billingType As String = StringManip.ObjectToCStr(e.Cell.EditorResolved.Value)
                If billingType = "Dynamic" OrElse billingType = "Hybrid" Then
                    MsgBox("Converison will run for Equipment and Services to allow for historial pricing. Requires Dynamic Billing.")
                End If
            End If
        End If

    End Sub

#End Region

End Class
