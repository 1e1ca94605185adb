' Shows work orders and trouble tickets as a reporting menu tree, in one of three display layouts
' chosen from the form's display option. The constructor builds the menu settings and picks the
' display item. It also hooks the pick-list grid so that a change in its group-by columns calls
' InitForm again. The chosen display key goes into the top-level data search and into the first
' child band's parent-row search, so both levels use the same display. The Custom view turns on
' free group-by on the grid, and after each data load the first child band becomes the group-by
' band.
Imports Unique.CAIRS.Common.Display.Keys.WorkOrderReport
Imports Unique.Utilities.Search

Public Class FrmOrderTroubleReportMenu
    Inherits CAIRSMenuSummaryTreeForm

    ''' <summary>
    ''' Set once in the constructor from the display option; DisplayKeyForModelState reads its key
    ''' whenever the tree data or child bands are set up.
    ''' </summary>
    Private m_myDisplay As Unique.CAIRS.Common.Display.Interfaces.DisplayItemBase

#Region "Ctors"

    ''' <summary>
    ''' Settings and GetDisplayItem are Shared because Settings is called inside the MyBase.New
    ''' arguments, where instance members cannot be used yet.
    ''' </summary>
    Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(Settings(e), e)

        InitializeComponent()
        ' An option value outside the three DisplayOption members makes GetDisplayItem throw, so
        ' the form is never built.
        m_myDisplay = GetDisplayItem( _
        CType(e.DisplayOptionForForm, FrmOrderTroubleReportMenu.DisplayOption))
        ' Assigning the WithEvents field is what attaches m_cairsGridCalls_OutlookGroupByChanged
        ' to the pick-list grid.
        m_cairsGridCalls = Me.grdPickList
    End Sub

    ''' <summary>
    ''' Passes Nothing for both settings and event args, so this path picks no display item and
    ''' hooks no grid event.
    ''' </summary>
    Private Sub New()
        MyBase.New(Nothing, Nothing)
        InitializeComponent()
    End Sub

#End Region

    '-------------------------------------------------------------------------------------'
    '   NESTED TYPES
    '-------------------------------------------------------------------------------------'
#Region "Nested Types"

    ''' <summary>
    ''' View key matched in ViewGroupRelatedColumn to switch the grid into user-defined group-by
    ''' mode.
    ''' </summary>
    Private Class CustomViewKeys
        Public Const Custom As String = "Custom"
    End Class

    ''' <summary>
    ''' Read from the event args' DisplayOptionForForm and mapped to a display list by
    ''' GetDisplayItem.
    ''' </summary>
    Public Enum DisplayOption
        Standard
        ByPhoneNumber
        ByCircuit
    End Enum

#End Region

    '-------------------------------------------------------------------------------------'
    '   SHARED
    '-------------------------------------------------------------------------------------'
#Region "Shared"

    ''' <summary>
    ''' Builds the menu: list and summary actions keyed to the report model-state names, banner,
    ''' caption, and two views. The views are grouping by the uppercased report circuit id, and
    ''' Custom.
    ''' </summary>
    Private Shared Function Settings(ByVal e As NewCAIRSMenuFormEventArgs) _
    As CAIRSMenuListForm.MenuListHelper
        Dim helper As New CAIRSMenuListForm.MenuListHelper
        helper.ActionItems.List = New MenuListHelper.MenuActions.ActionItem("WorkOrderMain.LIST.Report", -1, Nothing)
        helper.ActionItems.SummaryList = New MenuListHelper.MenuActions.ActionItem("WorkOrderMain.LIST.Report.Summary", -1, Nothing)
        helper.BannerImage = My.Resources.Images.Work_History_24
        helper.Caption = "Order/Trouble Reporting"
        ' Any view other than Custom, such as this circuit-id view, is handed to the base
        ' ViewGroupRelatedColumn.
        helper.ViewList.Add(Unique.CAIRS.Common.Schema.View.WorkOrderListView.Fields.UCASE_tblworkorder_Report_CircuitId.ToString)
        helper.ViewList.Add(CustomViewKeys.Custom)

        Return helper
    End Function

    ''' <summary>
    ''' Each option gets a fresh display list; for example ByCircuit yields DisplayListWithCircuit.
    ''' </summary>
    Private Shared Function GetDisplayItem(ByVal whichOption As DisplayOption) As Unique.CAIRS.Common.Display.Interfaces.DisplayItemBase
        Select Case whichOption
            Case CAIRS.FrmOrderTroubleReportMenu.DisplayOption.Standard
                Return New Unique.CAIRS.Common.Display.Keys.WorkOrderReport.DisplayList
            Case CAIRS.FrmOrderTroubleReportMenu.DisplayOption.ByPhoneNumber
                Return New Unique.CAIRS.Common.Display.Keys.WorkOrderReport.DisplayListWithPhone
            Case CAIRS.FrmOrderTroubleReportMenu.DisplayOption.ByCircuit
                Return New Unique.CAIRS.Common.Display.Keys.WorkOrderReport.DisplayListWithCircuit
            ' Reached only when an integer outside the enum was cast to DisplayOption.
            Case Else
                Throw New ApplicationException("Missing display option for order and trouble reporting.")
        End Select
    End Function

    ''' <summary>
    ''' Security group built from the WorkOrderMain actions for this menu.
    ''' </summary>
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Return New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.WorkOrderMain)
    End Function

#End Region

    '-------------------------------------------------------------------------------------'
    '   TREE CONTROL
    '-------------------------------------------------------------------------------------'
#Region "Tree Control"

    Protected Overrides Sub EditSelectedRecord_CreateAndShowEditForm(ByVal row As Infragistics.Win.UltraWinGrid.UltraGridRow)
        ' When the form's default property returns False for the row, the summary details are
        ' shown and no edit form opens.
        If Not Me(row) Then
            EditSelectedRecord_ShowSummaryDetails(row)
            Exit Sub
        End If
        Try
            ' The controller fills the same state object, so the DTO is read back from its
            ' HashTable under "DTOSingle" after TransferControl returns.
            Dim state As New Unique.Utilities.ModelState("WorkOrder.SELECT.DTO")
            state.HashTable("GUID") = Me.SelectedGuidInRow(row)
            WinController.TransferControl(state)
            Dim dto As Unique.DTO.Table.WorkOrderMain.DTOBasic = CType(state.HashTable("DTOSingle"), 
                                                                      Unique.DTO.Table.WorkOrderMain.DTOBasic)

            ' A null IsTroubleTicket becomes False through GetValueOrDefault, so the record opens
            ' as a work order.
            Dim form As New CAIRS.FrmParent_WorkOrderMain(AddressOf Me.CallBack, dto.IsTroubleTicket.GetValueOrDefault, Nothing)
            form.ShowForm(dto.GUID)
        Catch ex As Exception
            ' Any failure while loading the DTO or opening the form is shown in an error dialog
            ' instead of being raised.
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the chosen display's key as the constant model-state item "Core.DisplayKey"; both the
    ''' top-level search and the child band search use it.
    ''' </summary>
    Private Function DisplayKeyForModelState() As Unique.Utilities.UniqueModelStateItem
        Return Unique.Utilities.UniqueModelStateItem.CreateForConstant("Core.DisplayKey", 
                                                                       m_myDisplay.DisplayKey)
    End Function

    Protected Overrides Sub LoadTreeData_AddModelStateKeys(ByVal customSearch As System.Collections.Generic.List(Of Unique.Utilities.UniqueModelStateItem))
        MyBase.LoadTreeData_AddModelStateKeys(customSearch)

        'The actual display item to use for data retrieval
        customSearch.Add(DisplayKeyForModelState)
    End Sub

    Protected Overrides Sub TreeControllerAfterDataLoaded(ByVal sender As Object, 
                                                          ByVal e As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.DataLoadedEventArgs)
        ' Base handling runs first so that the tree controller's bands exist before the group-by
        ' band is set.
        MyBase.TreeControllerAfterDataLoaded(sender, e)

        ' In Custom mode the first child band becomes the grid's group-by band.
        ' ViewGroupRelatedColumn cleared it before the load, so it is set again here.
        If Me.grdPickList.AllowCustomGroupBy Then
            If Me.TreeControllerForForm.PrimaryBand.HasChildBand Then
                Dim bands As List(Of ControlUtilities.GridTreeController.ZenleMexBand) = Me.TreeControllerForForm.PrimaryBand.ChildBandList
                Me.grdPickList.GroupByBand = bands(0).GridBand
            End If
        End If
    End Sub

    Protected Overrides Sub CreateTreeControllerChildBands(ByVal treeController As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController)
        MyBase.CreateTreeControllerChildBands(treeController)
        If treeController.PrimaryBand.HasChildBand Then
            ' Child rows are fetched with the same display key as their parent rows, so both
            ' levels use one display layout.
            treeController.PrimaryBand.ChildBandList(0).ParentRowSearchColumns.Add(Me.DisplayKeyForModelState)
        End If
    End Sub

    ''' <summary>
    ''' Custom returns the grid's current group-by column keys and turns on custom group-by. Every
    ''' other view goes to the base class and turns it off, because the flag stays False.
    ''' </summary>
    Public Overrides Function ViewGroupRelatedColumn(ByVal viewGroupName As String) As String
        Dim bAllowCustomGroupBy As Boolean

        Dim rtnValue As String
        Select Case viewGroupName
            Case CustomViewKeys.Custom
                rtnValue = Me.grdPickList.GetGroupByColumnKeys
                bAllowCustomGroupBy = True
            Case Else
                rtnValue = MyBase.ViewGroupRelatedColumn(viewGroupName)
        End Select
        ' Cleared on every view change; TreeControllerAfterDataLoaded sets it again after the load
        ' only in Custom mode.
        Me.grdPickList.GroupByBand = Nothing
        Me.grdPickList.AllowCustomGroupBy = bAllowCustomGroupBy
        Return rtnValue
    End Function
#End Region

    '-------------------------------------------------------------------------------------'
    '   GRID CHANGE
    '-------------------------------------------------------------------------------------'
#Region "Grid Change"

#Region "GridControl"
    Private WithEvents m_cairsGridCalls As GridControl

    ''' <summary>
    ''' Every Outlook-style group-by change in the pick-list grid calls InitForm, so the grid's new
    ''' column keys are used.
    ''' </summary>
    Private Sub m_cairsGridCalls_OutlookGroupByChanged(ByVal sender As Object, 
                                                       ByVal e As GridControl.OutlookGroupByChangedEventArgs) _
    Handles m_cairsGridCalls.OutlookGroupByChanged
        Me.InitForm()
    End Sub

#End Region

#End Region

    '-------------------------------------------------------------------------------------'
    '   Overrides
    '-------------------------------------------------------------------------------------'
    Public Overrides ReadOnly Property IncludeBasicView As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overrides ReadOnly Property PrimaryRecordSchemaForMetadata As Unique.CAIRS.Common.Schema.IClsDatabaseSchema
        Get
            Return New Unique.CAIRS.Common.Schema.WorkOrderMain
        End Get
    End Property
End Class
