' Shows the system settings whose Category is "Call Records" as a menu list. Settings() runs
' inside the constructor's MyBase.New call and supplies the banner, caption, List/Select/Update
' actions and a Setting_Name column, with no custom action groups. InitForm_DoInit_InitGrid limits
' the grid through a search group in the model state. Choosing a row opens the shared settings
' detail form by name and category.
Imports Unique
Imports Unique.CAIRS
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase
Imports Unique.Utilities
Imports Unique.Utilities.Menu
Imports Infragistics.Win.UltraWinGrid

Public Class FrmCallRecordSettingsMenu

#Region "New CAIRS Menu Form Setup"

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        ' Settings() is evaluated before the base constructor runs, so the menu definition exists
        ' before InitializeComponent.
        MyBase.New(Settings(), e)
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Shared Function Settings() As MenuListHelper
        Dim m_Settings As New MenuListHelper
        With m_Settings
            .BannerImage = My.Resources.Images.ManageCommonSettings24
            .Caption = "Call Record General Settings"
            .ActionItems.List = New MenuListHelper.MenuActions.ActionItem(Common.Actions.SystemSettings.List)
            ' Select is enabled only while a row is selected, but List and Update have no
            ' record-state condition.
            .ActionItems.SelectRecord = New MenuListHelper.MenuActions.ActionItem((Common.Actions.SystemSettings.Select), MenuListHelper.EnableForRecordState.SelectedRow)
            .ActionItems.Update = New MenuListHelper.MenuActions.ActionItem(Common.Actions.SystemSettings.Update)
            .ViewList.Add(Common.Schema.SystemSettings.Fields.Setting_Name.ToString())
        End With
        Return m_Settings
    End Function

    ''' <summary>
    ''' Both the Name and Category cells must hold values, because CStr on DBNull throws.
    ''' </summary>
    Protected Overrides Sub EditSelectedRecord_CreateAndShowEditForm(ByVal row As Infragistics.Win.UltraWinGrid.UltraGridRow)
        Dim GenericEdit As New Frm_SettingsSystemSettingsDetailsGenMenu(AddressOf Me.CallBack, Me.DisplayOptionForForm)
        Dim rsData As New Common.Schema.SystemSettings
        ' Name and category together identify the setting for the detail form, and a DBNull in
        ' either cell makes CStr throw before the form opens.
        Dim name As String = (CStr(row.Cells(rsData.Fn(SystemSettings.Fields.Setting_Name)).Value))
        Dim category As String = (CStr(row.Cells(rsData.Fn(SystemSettings.Fields.Category)).Value))
        GenericEdit.ShowForm(name, category)
    End Sub

    Protected Overrides Function InitForm_DoInit_InitGrid(ByVal listActionKey As String) As Boolean
        Dim m_ModelState As New ModelState(listActionKey)
        'need to filter out for my type of field
        Dim searchItem As New List(Of Utilities.Search.Item)
        Dim rsData As New Common.Schema.SystemSettings
        ' The only filter condition is Category equal to "Call Records", compared as a string.
        searchItem.Add(New Utilities.Search.Item(rsData.Fn(Common.Schema.SystemSettings.Fields.Category), "=", "Call Records", DbType.String))
        Dim searchGrp As New Utilities.Search.Group(Utilities.Search.SearchOperator.AND, searchItem)
        ' The search group is stored under the same key the billing settings menu uses, which is
        ' how it reaches the grid.
        m_ModelState.HashTable.Add("SearchController_SearchGroup", searchGrp)
        grdPickList.InitControl(m_ModelState, False, True, True)
        Return True
    End Function
#End Region
#Region "Related Action Info"
    ''' <summary>
    ''' The security group is built on SystemSettings actions, matching the List, Select and Update
    ''' items.
    ''' </summary>
    Public Shared Function RelatedActions() As IActionSecurityGroup
        Dim ourGroup As IActionSecurityGroup
        ourGroup = New Common.Actions.ActionSecurityGroup(New Common.Actions.SystemSettings)
        Return ourGroup
    End Function
#End Region

End Class
