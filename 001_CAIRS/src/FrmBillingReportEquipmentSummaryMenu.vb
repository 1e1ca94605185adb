' Shows billed equipment and service charges as a grouped tree grid that users can browse but not
' edit. The constructor creates the action object, takes its display list and points the grid
' field at the form's pick list. The shared settings build the caption, banner and a view list
' with a fiscal-year-and-month view and a custom group-by view. The display key is added to the
' model state and to the first child band's parent search, so switching views reloads the data.
' After each tree load, the detail and summary bands get date formats and sum footers.
Imports Unique.CoreBase
Imports Unique.CoreBase.Schema
Imports Unique.Utilities.Menu
Imports Unique.Utilities
Imports Unique.CAIRS
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.Display
Imports CAIRS.ControlUtilities.GridTreeController
Imports Infragistics.Win.UltraWinGrid
Imports System.Windows.Forms

Public Class FrmBillingReportEquipmentSummaryMenu
    Inherits CAIRSMenuSummaryTreeForm
    '--------------------------------------
#Region " Enum "
    ''' <summary>
    ''' Holds the names of the custom views; the same string is added to the view list in Settings
    ''' and matched in ViewGroupRelatedColumn.
    ''' </summary>
    Private Class CustomViewKeys
        Public Const FiscalYearAndMonth As String = "Fiscal Year And Month"
    End Class

#End Region
    '--------------------------------------
#Region " Variables "

    ''' <summary>
    ''' Assigned from grdPickList in the public constructor, so it stays Nothing on a form built
    ''' with the private constructor.
    ''' </summary>
    Private WithEvents m_cairsGrid As GridControl

    ''' <summary>
    ''' Set only by the public constructor; the tree-loading, grouping and totals methods all read
    ''' their schema through it.
    ''' </summary>
    Dim m_myActions As Common.Actions.BillingEquipmentAndServiceSummary
    Dim m_myDisplay As Unique.CAIRS.Common.Display.Interfaces.DisplayItemBase

#End Region
    '--------------------------------------
#Region "Constructors"

    ''' <summary>
    ''' The event args are passed on to Settings, but Settings does not read them.
    ''' </summary>
    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(Settings(e), e)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_myActions = GetActionClass()
        ' Read by DisplayKeyForModelState, so it must be set before any tree data is loaded.
        m_myDisplay = m_myActions.DisplayList

        m_cairsGrid = Me.grdPickList
    End Sub
    ''' <summary>
    ''' Passes Nothing for settings and args and skips the action, display and grid setup, so those
    ''' fields stay Nothing on an instance built this way.
    ''' </summary>
    Private Sub New()
        MyBase.New(Nothing, Nothing)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Uses its own action instance from GetActionClass, separate from the one the constructor
    ''' keeps in m_myActions.
    ''' </summary>
    Private Shared Function Settings(ByVal e As NewCAIRSMenuFormEventArgs) As CAIRSMenuListForm.MenuListHelper
        Dim vsList As New CAIRSMenuListForm.MenuListHelper(GetActionClass())
        vsList.BannerImage = My.Resources.Images.Eq_Ser_Sum_24
        vsList.Caption = "Billed Equipment and Service Summary"

        vsList.ViewList.Add(CustomViewKeys.FiscalYearAndMonth)
        vsList.ViewList.Add(mc_DefaultCustomGroupByViewName)


        Return vsList
    End Function

    ''' <summary>
    ''' Each call returns a new instance; no action object is shared between callers.
    ''' </summary>
    Private Shared Function GetActionClass() As Common.Actions.BillingEquipmentAndServiceSummary
        Return New Common.Actions.BillingEquipmentAndServiceSummary
    End Function
    ''' <summary>
    ''' Shared, so the security group for this form's actions can be built without creating the
    ''' form.
    ''' </summary>
    Public Shared Function RelatedActions() As IActionSecurityGroup
        Dim action As Common.Actions.BillingEquipmentAndServiceSummary = GetActionClass()
        Return New Common.Actions.ActionSecurityGroup(action)
    End Function
    ''' <summary>
    ''' Replaces opening an edit form with a message, which keeps every row read-only from this
    ''' menu.
    ''' </summary>
    Protected Overrides Sub EditSelectedRecord_CreateAndShowEditForm(ByVal row As Infragistics.Win.UltraWinGrid.UltraGridRow)
        DisplayMessage.ShowMessage("Can not edit individual records from this form", MsgBoxStyle.OkOnly, "Editing not allowed")
    End Sub

    Protected Overrides ReadOnly Property HasCustomGroupByView() As Boolean
        Get
            Return True
        End Get
    End Property
#End Region
    '--------------------------------------
#Region "Tree Data Loading"

    ''' <summary>
    ''' Wraps the display key as a constant model-state item, so a different view's display key
    ''' yields a different search.
    ''' </summary>
    Private Function DisplayKeyForModelState() As Unique.Utilities.UniqueModelStateItem
        Return UniqueModelStateItem.CreateForConstant("Core.DisplayKey", m_myDisplay.DisplayKey)
    End Function

    Protected Overrides Sub LoadTreeData_AddModelStateKeys(ByVal customSearch As System.Collections.Generic.List(Of Unique.Utilities.UniqueModelStateItem))
        MyBase.LoadTreeData_AddModelStateKeys(customSearch)

        'Make sure the record is detected as new if they switch views.
        customSearch.Add(DisplayKeyForModelState)
    End Sub
#End Region
    '--------------------------------------
#Region "Create Child Bands"
    Protected Overrides Sub CreateTreeControllerChildBands(ByVal treeController As UniqueGridTreeController)
        ' The base bands must exist first; only the first child band gets the display key as an
        ' extra parent-row search column, and only when a child band exists.
        MyBase.CreateTreeControllerChildBands(treeController)

        'Make sure the record is detected as new if they switch views.
        If treeController.PrimaryBand.HasChildBand Then treeController.PrimaryBand.ChildBandList.Item(0).ParentRowSearchColumns.Add(DisplayKeyForModelState)

        treeController.UseLoadOnDemand = False

    End Sub

#End Region
    '--------------------------------------
#Region "ViewGroup"

    ''' <summary>
    ''' For the fiscal view it returns the two schema field names joined by a comma, year first then
    ''' month; any other view name falls through to the base mapping.
    ''' </summary>
    Public Overrides Function ViewGroupRelatedColumn(ByVal viewGroupName As String) As String
        Select Case viewGroupName
            Case CustomViewKeys.FiscalYearAndMonth
                With m_myActions.DisplayList.SchemaRef
                    Return .Fn(Common.Schema.View.BillSummaryRecurringAndOneTimeCharges.Fields.Fiscal_Year, False) _
                            & "," & .Fn(Common.Schema.View.BillSummaryRecurringAndOneTimeCharges.Fields.Fiscal_Month, False)
                End With
            Case Else
                Return MyBase.ViewGroupRelatedColumn(viewGroupName)
        End Select

    End Function
#End Region
    '--------------------------------------
#Region "Status Grouping"

    ''' <summary>
    ''' Both bands get the same treatment, and a band that comes back as Nothing is skipped inside
    ''' the helper.
    ''' </summary>
    Protected Overrides Sub AfterTreeDataLoaded()
        Dim vsBands = AfterTreeDataLoaded_GetBands()
        AfterTreeDataLoaded_SetBandTotals(vsBands.DetailBand)
        AfterTreeDataLoaded_SetBandTotals(vsBands.SummaryBand)
    End Sub

    ''' <summary>
    ''' Columns missing from a band are skipped by both helpers, so one method serves detail and
    ''' summary bands with different column sets.
    ''' </summary>
    Private Sub AfterTreeDataLoaded_SetBandTotals(ByVal ultraBand As Infragistics.Win.UltraWinGrid.UltraGridBand)
        If ultraBand Is Nothing Then Return

        With m_myActions.DisplayList.SchemaRef
            'Column Names 
            Dim flduniqueId As String = .Fn(Common.Schema.View.BillSummaryRecurringAndOneTimeCharges.Fields.EquipID, False)
            Dim fldMonthlyTotal As String = .Fn(Common.Schema.View.BillSummaryRecurringAndOneTimeCharges.Fields.Total_Recurring_Charge, False)
            Dim fldOneTimeTotal As String = .Fn(Common.Schema.View.BillSummaryRecurringAndOneTimeCharges.Fields.Total_One_Time_Charge, False)

            'Set Formats 
            SetColumnFormat(ultraBand, .Fn(Common.Schema.View.BillSummaryRecurringAndOneTimeCharges.Fields.Billing_Period_Start_Date, False), "MMM dd")
            ' "MMM dd" shows a date such as 5 March as "Mar 05", with no year.
            SetColumnFormat(ultraBand, .Fn(Common.Schema.View.BillSummaryRecurringAndOneTimeCharges.Fields.Billing_Period_End_Date, False), "MMM dd")


            ' An empty caption removes the footer's caption text and leaves only the sums.
            ultraBand.SummaryFooterCaption = String.Empty

            ' Summaries are added only when the band has none, which stops duplicates when the
            ' tree reloads and this runs again on the same band.
            If ultraBand.Summaries.Count = 0 Then
                AfterTreeDataLoaded_SetBandTotals_AddSum(ultraBand, flduniqueId, "{0}")
                AfterTreeDataLoaded_SetBandTotals_AddSum(ultraBand, fldMonthlyTotal, "{0:c}")
                AfterTreeDataLoaded_SetBandTotals_AddSum(ultraBand, fldOneTimeTotal, "{0:c}")
            End If
        End With

    End Sub

    Private Sub SetColumnFormat(ByVal ultraBand As Infragistics.Win.UltraWinGrid.UltraGridBand, ByVal fn As String, ByVal displayFormat As String)
        If ultraBand.Columns.Exists(fn) Then ultraBand.Columns.Item(fn).Format = displayFormat
    End Sub
    ''' <summary>
    ''' The summary key is "Summary" followed by the column name, and the sum is placed at the right
    ''' of the footer.
    ''' </summary>
    Private Sub AfterTreeDataLoaded_SetBandTotals_AddSum(ByVal ultraBand As Infragistics.Win.UltraWinGrid.UltraGridBand, _
                                                         ByVal fn As String, ByVal displayFormat As String)
        If Not ultraBand.Columns.Exists(fn) Then Return
        Dim addedSum As Infragistics.Win.UltraWinGrid.SummarySettings = ultraBand.Summaries.Add("Summary" & fn, Infragistics.Win.UltraWinGrid.SummaryType.Sum, ultraBand.Columns.Item(fn), Infragistics.Win.UltraWinGrid.SummaryPosition.Right)

        addedSum.DisplayFormat = displayFormat
    End Sub
#End Region
    '--------------------------------------
#Region "Top X"
    ''' <summary>
    ''' Excludes the basic view, so users choose only among the views added in Settings.
    ''' </summary>
    Public Overrides ReadOnly Property IncludeBasicView() As Boolean
        Get
            Return False
        End Get
    End Property
#End Region
End Class
