' Sets up a read-only portal request reporting menu on a summary tree grid, with an extra custom
' view whose grouping follows the grid's own group-by columns. The shared Settings builder
' supplies the list and summary actions, caption, banner and the custom view before the base form
' is constructed. The display item's key goes into both the primary data load and the first child
' band's row search, so parent and child rows are fetched for the same display. Choosing a view
' decides whether custom grouping is on, and after each load the first child band becomes the
' group-by band while it is.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Display.Keys.WorkOrderProject
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.Framework.Data
Imports Unique.Utilities
Imports Unique.Utilities.Menu
Imports Unique.Utilities.decimalCalculations
Imports CAIRS.ControlUtilities.GridTreeController
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema.ActionForm
Imports Unique.CAIRS.Common.Display

Public Class FrmProjectReportMenu
    Inherits CAIRSMenuSummaryTreeForm

    ''' <summary>
    ''' Held WithEvents so the group-by change handler below is wired to the same grid as
    ''' grdPickList.
    ''' </summary>
    Private WithEvents m_cairsGridCalls As GridControl
    Private m_myDisplay As DisplayItemBase

    ''' <summary>
    ''' Settings is evaluated as the argument to MyBase.New, so it has to be shared and can use only
    ''' the event arguments, not instance fields.
    ''' </summary>
    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(Settings(e), e)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'set the display item
        m_myDisplay = GetDisplayItem()

        'save a pointer to the grid control
        m_cairsGridCalls = Me.grdPickList

    End Sub


    Private Class CustomViewKeys

        Public Const Custom As String = "Custom"

    End Class


#Region " Windows Form Designer generated code "

    Private Sub New()
        MyBase.New(Nothing, Nothing)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub
 
#End Region
    ''' <summary>
    ''' The custom view key is added so it can be picked alongside the base views;
    ''' ViewGroupRelatedColumn recognises it by this key.
    ''' </summary>
    Private Shared Function Settings(ByVal e As NewCAIRSMenuFormEventArgs) As CAIRSMenuListForm.MenuListHelper
        Dim x As New CAIRSMenuListForm.MenuListHelper()

        x.ActionItems.List = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("PortalRequest.LIST.Report", -1, Nothing)
        x.ActionItems.SummaryList = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("PortalRequest.LIST.Report.Summary", -1, Nothing)

        x.BannerImage = My.Resources.Images.Work_Project_24

        x.Caption = "Portal Request Reporting"

        'the custom drop-down supports group-by settings and related display columns on the grid
        x.ViewList.Add(CustomViewKeys.Custom)

        Return x
    End Function

    Private Shared Function GetDisplayItem() As DisplayItemBase
        Return New Unique.CAIRS.Common.Display.Keys.WorkOrderProject.DisplayList()
    End Function

    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup

        Dim a As New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.PortalRequest)

        Return a
    End Function

    Protected Overrides Sub EditSelectedRecord_CreateAndShowEditForm(ByVal row As Infragistics.Win.UltraWinGrid.UltraGridRow)
        'do nothing, since can not edit from this form
        DisplayMessage.ShowMessage("Can not edit individual records from this form", MsgBoxStyle.OkOnly, "Editing not allowed")
    End Sub

    ''' <summary>
    ''' Built on demand from m_myDisplay, so the constructor must have set the display item before
    ''' any tree data is loaded.
    ''' </summary>
    Private Function DisplayKeyForModelState() As UniqueModelStateItem
        Return UniqueModelStateItem.CreateForConstant("Core.DisplayKey", m_myDisplay.DisplayKey)
    End Function


    Protected Overrides Sub LoadTreeData_AddModelStateKeys(ByVal customSearch As System.Collections.Generic.List(Of UniqueModelStateItem))
        MyBase.LoadTreeData_AddModelStateKeys(customSearch)

        customSearch.Add(DisplayKeyForModelState)
    End Sub

    Protected Overrides Sub TreeControllerAfterDataLoaded(ByVal sender As Object, ByVal e As UniqueGridTreeController.DataLoadedEventArgs)
        MyBase.TreeControllerAfterDataLoaded(sender, e)

        ' Only after the custom view has switched custom grouping on is the grid's group-by band
        ' pointed at the first child band.
        If grdPickList.AllowCustomGroupBy Then
            If Me.TreeControllerForForm.PrimaryBand.HasChildBand Then
                Dim lstBands As List(Of ZenleMexBand)
                lstBands = Me.TreeControllerForForm.PrimaryBand.ChildBandList
                grdPickList.GroupByBand = lstBands.Item(0).GridBand
            End If
        End If
    End Sub

    Protected Overrides Sub CreateTreeControllerChildBands(ByVal treeController As UniqueGridTreeController)
        MyBase.CreateTreeControllerChildBands(treeController)

        'add display key variable
        If treeController.PrimaryBand.HasChildBand Then
            treeController.PrimaryBand.ChildBandList(0).ParentRowSearchColumns.Add(DisplayKeyForModelState)
        End If
    End Sub

    ''' <summary>
    ''' For the custom view the related column comes from the grid's current group-by column keys;
    ''' other views use the base mapping. The group-by band is cleared either way and is set again
    ''' for the custom view after the next data load.
    ''' </summary>
    Public Overrides Function ViewGroupRelatedColumn(ByVal viewGroupName As String) As String
        Dim customGroupBy As Boolean

        If viewGroupName = CustomViewKeys.Custom Then
            ViewGroupRelatedColumn = grdPickList.GetGroupByColumnKeys()
            customGroupBy = True
        Else
            ViewGroupRelatedColumn = MyBase.ViewGroupRelatedColumn(viewGroupName)
        End If

        'clear out grid groupby
        grdPickList.GroupByBand = Nothing
        grdPickList.AllowCustomGroupBy = customGroupBy

    End Function

    ''' <summary>
    ''' Each change the user makes to the grid's group-by columns calls InitForm, so the form is set
    ''' up again with the new grouping.
    ''' </summary>
    Private Sub m_cairsGridCalls_OutlookGroupByChanged(ByVal sender As Object, ByVal e As GridControl.OutlookGroupByChangedEventArgs) Handles m_cairsGridCalls.OutlookGroupByChanged

        InitForm()
    End Sub

    Public Overrides ReadOnly Property IncludeBasicView() As Boolean
        Get
            Return False
        End Get
    End Property
End Class
