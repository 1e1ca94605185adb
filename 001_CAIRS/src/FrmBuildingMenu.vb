' Builds the building menu form. The shared Settings builds a menu helper with images,
' building-type and terminal-type action groups, and six named views, and the constructor hands it
' to the base form. Picking a view runs DoViewGrouping, which loads a list action for that view.
' The base class's m_lastViewLoaded then decides the list action, child bands, group-by keys and
' GUID column used by the tree-loading and edit overrides below. RelatedActions adds dropdown and
' layout action classes to the edit form's security group.
Imports Unique.Utilities
Imports Unique.CAIRS.Common
Imports Unique
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.ControlUtilities
Imports Unique.CAIRS.Common.ControlUtilities.FlowViews
Imports Unique.CAIRS.Common.BusinessRules
Imports Unique.Utilities.Menu
Imports Unique.CoreBase
Imports Unique.Cairs.APIBase

Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinDock
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinExplorerBar
Imports Infragistics.Win

Imports System.Collections.Generic

Public Class FrmBuildingMenu
    Inherits CAIRS.CAIRSMenuSummaryTreeForm

    ''' <summary>
    ''' Each view constant is both the caption added to ViewList and a Select Case key in the
    ''' overrides below, so changing one string changes the match everywhere it is used.
    ''' </summary>
    Private Const mc_TerminalFrameView As String = "Terminal and Frame"

#Region "View Names"
    Private Const mc_BuildingPerSite As String = "Site"
#End Region


#Region "View Names"
    Private Const mc_BuildingPerType As String = "Building Type"
#End Region

#Region "View - Emergency Response staff for a building"
    Private Const mc_EmergencyResponseLocation As String = "Emergency Response Location"
#End Region

#Region "View - Identify Terminal that pass within a Range of a Building"
    Private Const mc_ConnectionPathRange As String = "Connection Path Range"
#End Region

#Region "View - Building Connection Service"
    Private Const mc_BuildingConnectionService As String = "Connection Service"
#End Region

    Private m_lastView As String

#Region "Setting"
    ''' <summary>
    ''' Shared so the constructor can call it inside MyBase.New, before the instance exists.
    ''' </summary>
    Public Shared Function Settings() As CAIRSMenuListForm.MenuListHelper

        Dim newHelper As New CAIRSMenuListForm.MenuListHelper(New Unique.CAIRS.Common.Actions.Building)
        newHelper.BannerImage = My.Resources.Images.Building_24
        newHelper.Caption = "Building"

        Dim images As New ImageList
        images.TransparentColor = Color.Transparent
        images.Images.Add("add", My.Resources.Images.Building_add_16)
        images.Images.Add("delete", My.Resources.Images.Building_delete_16)
        images.Images.Add("select", My.Resources.Images.Building_edit_16)
        ' Images are stored in insertion order (add 0, delete 1, select 2, BuildingType 3,
        ' TerminalType 4); the ImageIndex values and ActionGroup numbers below depend on that
        ' order.
        images.Images.Add("BuildingType", My.Resources.Images.Building_configuration_16)
        'Add terminal type image in the image list.
        images.Images.Add("TerminalType", My.Resources.Images.Building_configuration_16)
        newHelper.ImageList = images

        ' Delete uses index 1, the delete image; InsertBegin uses 0 and SelectRecord uses 2,
        ' matching the order images were added.
        newHelper.ActionItems.Delete.ImageIndex = 1
        newHelper.ActionItems.InsertBegin.ImageIndex = 0
        newHelper.ActionItems.SelectRecord.ImageIndex = 2

        '----------------------------------------------------------------------------------------------
        'Configure the Building Type dropdown table
        '--- BuildingType group name        ListAction 
        Dim buildingTypeSet As New ControlUtilities.Generic.UniqueActionSet( _
                                                 "BuildingType.LIST", Nothing, "BuildingType.INSERT", "BuildingType.UPDATE", "BuildingType.DELETE", Nothing)
        ' The building-type set supplies list, insert, update and delete action keys, and passes
        ' Nothing in the other two slots.
        buildingTypeSet.CustomCaption = "Manage Building Types"
        buildingTypeSet.ImageForBanner = My.Resources.Images.Building_configuration_24
        ' The 3 points at the "BuildingType" image added above.
        newHelper.ActionItems.CustomActionGroups.Add(New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionGroup(buildingTypeSet, 3))

        ' Configure the Terminal Type dropdown table.
        '--- TerminalType group name       ListAction 
        Dim terminalTypeSet As New ControlUtilities.Generic.UniqueActionSet( _
                                                 "TerminalType.LIST", Nothing, "TerminalType.INSERT", "TerminalType.UPDATE", "TerminalType.DELETE", Nothing)
        terminalTypeSet.CustomCaption = "Manage Terminal Types"
        terminalTypeSet.ImageForBanner = My.Resources.Images.Building_configuration_24
        ' The 4 points at the "TerminalType" image, which is the same picture as the building-type
        ' one.
        newHelper.ActionItems.CustomActionGroups.Add(New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionGroup(terminalTypeSet, 4))


        '------ Add List of views to Grid
        newHelper.ViewList.Add(mc_BuildingPerSite)
        ' Views are added in this order, after the Site view.
        newHelper.ViewList.Add(mc_BuildingPerType)
        newHelper.ViewList.Add(mc_TerminalFrameView)
        newHelper.ViewList.Add(mc_EmergencyResponseLocation)
        newHelper.ViewList.Add(mc_ConnectionPathRange)
        newHelper.ViewList.Add(mc_BuildingConnectionService)

        Return newHelper
    End Function

#End Region

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        ' Settings runs before InitializeComponent because the base constructor needs the helper
        ' first.
        MyBase.New(Settings, e)
        InitializeComponent()
        ' Set after InitializeComponent so myGrid refers to the grid the designer created.
        myGrid = Me.m_UltraGrid

    End Sub

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        ' Sends the base class's request for an edit form to the building-specific form, so new
        ' and edited records share the same callbacks.
        Return CreateCustomEditForm()
    End Function

    Private Function CreateCustomEditForm() As FrmBuildingMain
        Return New FrmBuildingMain(AddressOf CallBack, DisplayOptionForForm, AddressOf Me.ExecuteDeleteRecord)
    End Function

    Protected Overrides Sub EditSelectedRecord_CreateAndShowEditForm(ByVal row As UltraWinGrid.UltraGridRow)
        ' Rows for which Me(row) is false go to the base edit behaviour, and no building form or
        ' terminal name is used.
        If Not Me(row) Then
            MyBase.EditSelectedRecord_CreateAndShowEditForm(row)
            Return
        End If
        Dim f As FrmBuildingMain = CreateCustomEditForm()
        SetFrmMainMetaProperties(f)
        ' The terminal name is taken from the row before the form opens; it is empty when the
        ' current view has no terminal name column.
        f.TerminalNameSelected = New_GetTerminalName(row)

        Dim rowGuid As Guid
        ' A loaded global report tree wins over the view checks. The connection path range and
        ' connection service views read BuildingGUID straight from their own columns, and every
        ' other view uses SelectedGuidInRow.
        If m_treeGlobalReport IsNot Nothing Then
            rowGuid = Me.SelectedGuidInRow(row)
        ElseIf m_lastViewLoaded = mc_ConnectionPathRange Then
            rowGuid = GuidHelper.ObjectToGuid(row.Cells(Schema.View.BuildingTerminalConnectionPathRange.Fields.BuildingGUID.ToString).Value)
        ElseIf m_lastViewLoaded = mc_BuildingConnectionService Then
            rowGuid = GuidHelper.ObjectToGuid(row.Cells("BuildingGUID").Value)
        Else
            rowGuid = Me.SelectedGuidInRow(row)
        End If
        f.ShowForm(rowGuid)
    End Sub

#Region "Terminal Name"
    Private Function New_GetTerminalName(ByVal row As UltraGridRow) As String
        ' Returns an empty string for a missing or disposed row, and for a band without the
        ' terminal name column, so callers never need a null check.
        If row Is Nothing OrElse row.Disposed Then Return String.Empty
        Dim fieldName As String = Schema.Terminal.Fields.TerminalName.ToString
        If Not row.Band.Columns.Exists(fieldName) Then Return String.Empty
        Return row.Cells(fieldName).Value.ToString
    End Function
#End Region

#Region "Group By View"
    ''' <summary>
    ''' Each view handled here loads its own list action and returns early. Site, Building Type and
    ''' any other name fall through to the base implementation.
    ''' </summary>
    Protected Overrides Sub DoViewGrouping(ByVal columnName As String)
        Select Case columnName
            Case mc_TerminalFrameView
                InitForm("Building.LIST.ByTerminalAndFrame")
                Return
            Case SimpleListKey
                InitForm("Building.LIST")
                Return
            Case mc_EmergencyResponseLocation
                InitForm("BuildingEmergencyResponseLocation.LIST.All")
                Return
            Case mc_ConnectionPathRange
                InitForm("Building.LIST.ByConnectionPathRange")
                Return
            Case mc_BuildingConnectionService
                InitForm("Building.LIST.ByServiceAllBuildings")
                Return
        End Select

        MyBase.DoViewGrouping(columnName)
    End Sub

    ''' <summary>
    ''' Chooses the list action for the view loaded last. For example, both Site and Building Type
    ''' return "Building.LIST.Summary", and an unmatched view keeps the key passed in.
    ''' </summary>
    Protected Overrides Function CreateTreeController_DetermineListAction(ByVal listActionKey As String) As String
        Select Case m_lastViewLoaded
            Case mc_BuildingPerSite, mc_BuildingPerType
                Return "Building.LIST.Summary"
            Case SimpleListKey
                Return "Building.LIST"
            Case mc_EmergencyResponseLocation
                Return "BuildingEmergencyResponseLocation.LIST.All"
            Case mc_ConnectionPathRange
                Return "Building.LIST.ByConnectionPathRange"
            Case mc_BuildingConnectionService
                Return "Building.LIST.ByServiceAllBuildings"
        End Select
        Return listActionKey
    End Function

    Protected Overrides Sub CreateTreeControllerChildBands(ByVal treeController As ControlUtilities.GridTreeController.UniqueGridTreeController)
        ' Search on demand is turned on for every view before any bands are built.
        treeController.UseSearchOnDemand = True
        ' Only the two summary views get the base child bands; the other views build none here.
        Select Case m_lastViewLoaded
            Case mc_BuildingPerSite, mc_BuildingPerType
                MyBase.CreateTreeControllerChildBands(treeController)
        End Select

        ' When a child band exists, the parent-row search columns of the first child band are
        ' registered as model-state keys for loading.
        If treeController.PrimaryBand.HasChildBand Then 'just to double check
            Dim b As ControlUtilities.GridTreeController.ZenleMexBand = treeController.PrimaryBand.ChildBandList(0)
            Me.LoadTreeData_AddModelStateKeys(b.ParentRowSearchColumns)
        End If
    End Sub

    ''' <summary>
    ''' Only Site and Building Type count as summary views, the same two the child-band and
    ''' list-action overrides treat as summaries.
    ''' </summary>
    Protected Overrides Function IsViewASummary(ByVal viewName As String) As Boolean
        Select Case viewName
            Case mc_BuildingPerSite, mc_BuildingPerType
                Return True
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Site groups on the SiteGUID column and Building Type on the Building_Type column of the
    ''' building display list; other names use the base mapping.
    ''' </summary>
    Public Overrides Function ViewGroupRelatedColumn(ByVal viewGroupName As String) As String
        Select Case viewGroupName
            Case mc_BuildingPerSite
                Return Schema.View.BuildingDisplayList.Fields.SiteGUID.ToString
            Case mc_BuildingPerType
                Return Schema.View.BuildingDisplayList.Fields.Building_Type.ToString
            Case Else
                Return MyBase.ViewGroupRelatedColumn(viewGroupName)
        End Select
    End Function

    Protected Overrides Sub AfterTreeDataLoaded()
        ' Re-initialised after every load so the search control works against the tree controller
        ' for the current view.
        Me.GridSearchControl1.InitControl(Me.TreeControllerForForm, True)
    End Sub

    Public Overrides Sub LoadTreeData_AddGroupByFieldKey(ByVal customSearch As List(Of Unique.Utilities.UniqueModelStateItem))
        ' Group-by keys are added only for the two summary views; every other view adds none to
        ' customSearch.
        Select Case m_lastViewLoaded
            Case mc_BuildingPerSite
                MyBase.LoadTreeData_AddGroupByFieldKey(customSearch)
            Case mc_BuildingPerType
                MyBase.LoadTreeData_AddGroupByFieldKey(customSearch)
        End Select
    End Sub
#End Region

#Region "Related Actions"
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        ' Starts from the building edit form's security group, so the menu's permissions cover the
        ' edit form's actions as well as the ones added here.
        Dim g As Unique.CAIRS.Common.Actions.ActionSecurityGroup = FrmBuildingMain.RelatedActions

        ' Both type action classes share the "Dropdown Management" caption, so they are grouped
        ' together.
        g.AddActionClass(New Unique.CAIRS.Common.Actions.BuildingType, "Dropdown Management")
        g.AddActionClass(New Unique.CAIRS.Common.Actions.TerminalType, "Dropdown Management")
        'Add Form Layout action security in Building menu.
        g.AddActionClass(New Unique.CAIRS.Common.Actions.FormLayout(), "Form Layout")
        ' Form layout and shared layout are added under one "Form Layout" caption.
        g.AddActionClass(New Unique.CAIRS.Common.Actions.FormSharedLayout(), "Form Layout")
        Return g
    End Function
#End Region

End Class
