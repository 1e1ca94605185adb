' Lists configuration packages of one package type, given by DisplayOptionForForm, and opens
' FrmConfigurationPackageMain with that same type to create or edit a record. Both tree-loading
' overrides add a search group that restricts Package_Type to that value, passed as a Byte.
' Settings supplies the banner, the caption and an extra action for managing package categories.
' RelatedActions lists the action classes grouped with this screen for security. DoViewGrouping
' chooses which list definition the tree is built from.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities.Search
Imports Unique.Utilities.Menu

Partial Public Class FrmConfigurationPackageMenu

#Region "Constructors"
    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(Settings(), e)

        'This call is required by the Windows Form Designer.
        Me.InitializeComponent()

    End Sub

    Private Sub New()
        MyBase.New(Nothing, Nothing)

        'This call is required by the Windows Form Designer.
        Me.InitializeComponent()

    End Sub
#End Region
    Friend WithEvents m_treeController As ControlUtilities.GridTreeController.UniqueGridTreeController

    ''' <summary>
    ''' Shared because it is called inside the MyBase.New argument list, before an instance exists.
    ''' </summary>
    Public Shared Function Settings() As CAIRSMenuListForm.MenuListHelper
        Dim result As New CAIRSMenuListForm.MenuListHelper(New Actions.ConfigurationPackage)

        result.BannerImage = My.Resources.Images.Inventory_24
        result.Caption = "Configuration Package"

        Dim actionSet As New ControlUtilities.Generic.UniqueActionSet(New Actions.ConfigurationPackageCategory, Nothing)
        actionSet.CustomCaption = "Manage Package Categories"
        actionSet.ImageForBanner = My.Resources.Images.Inventory_24
        result.ActionItems.CustomActionGroups.Add(New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionGroup(actionSet, -1))

        Return result
    End Function

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        ' The edit form receives this menu's callback, delete routine and package type, so records
        ' created there get the type this list is filtered on.
        Return New FrmConfigurationPackageMain(AddressOf CallBack, Me.DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function

    Protected Overrides Sub LoadTreeData_AddModelStateKeys(ByVal customSearch As System.Collections.Generic.List(Of Unique.Utilities.UniqueModelStateItem))
        MyBase.LoadTreeData_AddModelStateKeys(customSearch)

        ' A single-item And group is added under the "SearchController_SearchGroup" key, after the
        ' base keys, so only rows whose Package_Type equals DisplayOptionForForm are loaded.
        Dim sg As New Unique.Utilities.Search.Group(Unique.Utilities.Search.SearchOperator.[And])

        sg.AddItemToSearch(New Unique.Utilities.Search.Item(Schema.ConfigurationPackage.Fields.Package_Type.ToString, "=", Me.DisplayOptionForForm, System.Data.DbType.Byte, "", Unique.Utilities.Search.SimpleSqlFunctionType.None))

        customSearch.Add(New Unique.Utilities.UniqueModelStateItem("SearchController_SearchGroup", sg, System.Data.DbType.Object, False))
    End Sub


    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Dim result As Actions.ActionSecurityGroup = New Actions.ActionSecurityGroup(New Actions.ConfigurationPackage)

        ' Several classes share a caption, so the three package data actions appear under "Package
        ' Related Data" and both layout actions under "Form Layout".
        FrmActivityLogByRecord.RelatedActionsAdd(result)
        result.AddActionClass(New Actions.WorkFlowCustomField, "Work Flow Custom fields")

        result.AddActionClass(New Actions.ConfigurationPackageAssoc, "Package Related Data")
        result.AddActionClass(New Actions.ConfigurationPackageFields, "Package Related Data")
        result.AddActionClass(New Actions.ConfigurationPackageItems, "Package Related Data")

        result.AddActionClass(New Actions.ConfigurationPackageCategory, "Dropdown Management")

        result.AddActionClass(New Actions.FormLayout, "Form Layout")
        result.AddActionClass(New Actions.FormSharedLayout, "Form Layout")


        Return result
    End Function

    Protected Overrides ReadOnly Property UseCommonFormDisplayOptions As Boolean
        Get
            Return False
        End Get
    End Property

    Protected Overrides Function CreateTreeController(ByVal listActionKey As String) As ControlUtilities.GridTreeController.UniqueGridTreeController
        ' The controller is kept in the WithEvents field so its events can be handled here. Rows
        ' load on demand, while search on demand is turned off.
        m_treeController = MyBase.CreateTreeController(listActionKey)

        m_treeController.UseSearchOnDemand = False
        m_treeController.UseLoadOnDemand = True

        Return m_treeController
    End Function

    Public Overrides ReadOnly Property IncludeBasicView As Boolean
        Get
            Return False
        End Get
    End Property

    Protected Overrides Sub DoViewGrouping(ByVal columnName As String)
        ' Only "Simple List" selects the ConfigurationPackageWoSiteOrg list; any other column
        ' name, including an empty one, falls through to the full ConfigurationPackage list.
        Select Case columnName
            Case "Simple List"
                Me.InitForm("ConfigurationPackageWoSiteOrg.LIST")
                Return
        End Select


        Me.InitForm("ConfigurationPackage.LIST")
    End Sub

    ''' <summary>
    ''' Builds the same package type filter as LoadTreeData_AddModelStateKeys but does not call the
    ''' base method, so only this filter is added.
    ''' </summary>
    Protected Overrides Sub LoadTreeData_AddModelStateKeysForParentAndChildBand(ByVal customSearch As List(Of Unique.Utilities.UniqueModelStateItem))
        Dim sg As New Unique.Utilities.Search.Group(Unique.Utilities.Search.SearchOperator.[And])

        sg.AddItemToSearch(New Unique.Utilities.Search.Item(Schema.ConfigurationPackage.Fields.Package_Type.ToString, "=", Me.DisplayOptionForForm, System.Data.DbType.Byte, "", Unique.Utilities.Search.SimpleSqlFunctionType.None))

        customSearch.Add(New Unique.Utilities.UniqueModelStateItem("SearchController_SearchGroup", sg, System.Data.DbType.Object, False))
    End Sub

End Class
