' Shows the system settings whose Category is "Billing" as a menu list, and can add custom
' actions. Settings() runs inside the constructor's MyBase.New call, before InitializeComponent,
' so the "Use Enhanced Customer Codes" setting and the custom-reporting flag are read again each
' time the form is built. InitForm_DoInit_InitGrid passes a search group to the grid through the
' model state. EditSelectedRecord_CreateAndShowEditForm opens the shared settings detail form for
' the chosen row. DoAction_ProcessActionGroup catches the custom action sets by caption or list
' action key and passes anything else to the base class.
Imports Unique
Imports Unique.CAIRS
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase
Imports Unique.Utilities
Imports Unique.Utilities.Menu
Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' Menu form listing the system settings whose Category is "Billing", with optional
''' default customer code and metadata import/export actions.
''' </summary>
Public Class FrmBillingSettingsMenu

    ''' <summary>
    ''' These captions are used when Settings() builds a custom action set and again when
    ''' DoAction_ProcessActionGroup recognises it, so both places compare against the same text.
    ''' </summary>
    Private Class SpecialActionCaption

        Public Const DefaultCustomerCode As String = "Default Customer Code"

    End Class

#Region "New CAIRS Menu Form Setup"

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(Settings(), e)
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Shared because the constructor calls it inside the MyBase.New argument, before the instance
    ''' exists.
    ''' </summary>
    Public Shared Function Settings() As MenuListHelper
        Dim m_Settings As New MenuListHelper
        With m_Settings
            .BannerImage = My.Resources.Images.BA_Reassign_24
            .Caption = "Billing Settings"
            .ActionItems.List = New MenuListHelper.MenuActions.ActionItem(Common.Actions.SystemSettings.List)
            ' Select is enabled only while a grid row is selected, but List and Update have no
            ' record-state condition.
            .ActionItems.SelectRecord = New MenuListHelper.MenuActions.ActionItem(Common.Actions.SystemSettings.[Select], MenuListHelper.EnableForRecordState.SelectedRow)
            .ActionItems.Update = New MenuListHelper.MenuActions.ActionItem(Common.Actions.SystemSettings.Update)
            .ViewList.Add(Common.Schema.SystemSettings.Fields.Setting_Name.ToString())
            ' The default customer code action group is added only when this system setting reads
            ' true.
            If Framework.SystemSetting.LoadStandard.GetBoolean("Use Enhanced Customer Codes", False) Then
                ' The caption constant goes in the first and last positions, and
                ' DoAction_ProcessActionGroup later finds this set by matching its CustomCaption
                ' against that same constant.
                Dim actionSet As New ControlUtilities.Generic.UniqueActionSet(SpecialActionCaption.DefaultCustomerCode, Nothing, Nothing, Nothing, Nothing, SpecialActionCaption.DefaultCustomerCode)
                With actionSet
                    .ImageForBanner = My.Resources.Images.Accounts_Configuration_24
                End With
                .ActionItems.CustomActionGroups.Add(New MenuListHelper.MenuActions.ActionGroup(actionSet))
            End If
            If Framework.SystemSetting.Data.ApplicationData.MetaHelper.AllowCustomReporting Then
                ' The import and export sets are recognised later only by literal ListActionKey
                ' strings, so those strings must match the keys that MergeDefault and
                ' ExportDefault produce for System_Metadata_Main.
                Dim actionSet As New ControlUtilities.Generic.UniqueActionSet(CAIRS.DataSystemHelper.DataEntityAction.MergeDefault(CAIRS.DataSystemHelper.DataEntity.System_Metadata_Main))
                With actionSet
                    .CustomCaption = "Import System Metadata"
                    .ImageForBanner = My.Resources.Images.History_24_Configuration
                End With
                .ActionItems.CustomActionGroups.Add(New MenuListHelper.MenuActions.ActionGroup(actionSet))
                ' Reusing the variable does not affect the import set, because that set is already
                ' in CustomActionGroups.
                actionSet = New ControlUtilities.Generic.UniqueActionSet(CAIRS.DataSystemHelper.DataEntityAction.ExportDefault(CAIRS.DataSystemHelper.DataEntity.System_Metadata_Main))
                With actionSet
                    .CustomCaption = "Export System Metadata"
                    .ImageForBanner = My.Resources.Images.History_24_Configuration
                End With
                .ActionItems.CustomActionGroups.Add(New MenuListHelper.MenuActions.ActionGroup(actionSet))
            End If
        End With
        Return m_Settings
    End Function


    Protected Overrides Sub DoAction_ProcessActionGroup(ByVal actionSet As ControlUtilities.Generic.UniqueActionSet)
        ' The caption is checked first, and a match returns, so neither the key checks nor the
        ' base handler see that set.
        Select Case StringManip.ObjectToString(actionSet.CustomCaption)
            Case SpecialActionCaption.DefaultCustomerCode
                SystemGUIDSettingManager.LoadAsync("DefaultCustomerCode")
                Return
        End Select

        ' Keys are compared as exact strings, and any set that matches neither the caption nor a
        ' key falls through to the base implementation.
        If actionSet.ListActionKey = "SystemMetadataMain.UPDATE.Merge" Then
            Dim importHelper As New UICore.Metadata.ImportManager()
            importHelper.DoImport()
            Return
        ElseIf actionSet.ListActionKey = "SystemMetadataMain.LIST.Export" Then
            CAIRS.UICore.Metadata.ExportManager.DoExport()
            Return
        End If
        MyBase.DoAction_ProcessActionGroup(actionSet)
    End Sub

    ''' <summary>
    ''' Both the Name and Category cells must hold values, because CStr on DBNull throws.
    ''' </summary>
    Protected Overrides Sub EditSelectedRecord_CreateAndShowEditForm(ByVal row As Infragistics.Win.UltraWinGrid.UltraGridRow)
        ' The edit form gets this form's CallBack and display option so it can report back to the
        ' menu after editing.
        Dim GenericEdit As New Frm_SettingsSystemSettingsDetailsGenMenu(AddressOf Me.CallBack, Me.DisplayOptionForForm)
        Dim rsData As New Common.Schema.SystemSettings
        Dim name As String = (CStr(row.Cells(rsData.Fn(SystemSettings.Fields.Setting_Name)).Value))
        Dim category As String = (CStr(row.Cells(rsData.Fn(SystemSettings.Fields.Category)).Value))
        GenericEdit.ShowForm(name, category)
    End Sub
    ''' <summary>
    ''' Limits the grid to rows whose Category equals "Billing". The filter reaches the
    ''' grid through the model state under this key.
    ''' </summary>
    Protected Overrides Function InitForm_DoInit_InitGrid(ByVal listActionKey As String) As Boolean
        Dim m_ModelState As New ModelState(listActionKey)
        'need to filter out for my type of field
        Dim searchItem As New List(Of Utilities.Search.Item)
        Dim rsData As New Common.Schema.SystemSettings
        searchItem.Add(New Utilities.Search.Item(rsData.Fn(Common.Schema.SystemSettings.Fields.Category), "=", "Billing", DbType.String))
        Dim searchGrp As New Utilities.Search.Group(Utilities.Search.SearchOperator.AND, searchItem)
        m_ModelState.HashTable.Add("SearchController_SearchGroup", searchGrp)
        ' The grid is set up only after the search group is in the model state, and the function
        ' always returns True.
        grdPickList.InitControl(m_ModelState, False, True, True)
        Return True
    End Function

#End Region
#Region "Related Action Info"
    ''' <summary>
    ''' The security group is built on the same SystemSettings action class used for the List,
    ''' Select and Update items.
    ''' </summary>
    Public Shared Function RelatedActions() As IActionSecurityGroup
        Dim ourGroup As IActionSecurityGroup
        ourGroup = New Common.Actions.ActionSecurityGroup(New Common.Actions.SystemSettings)
        Return ourGroup
    End Function
#End Region

End Class
