' Shows a read-only tree grid of toll ticket control numbers for TCOs, with views grouped by
' control number, by TCO, or a custom view where the user chooses the grouping. Settings builds
' the menu helper around a shared actions object. ViewGroupRelatedColumn turns custom grouping on
' or off per view. After data loads, the grid's group-by band is bound to the first child band and
' a count summary is added to band 0. A change to the group-by rebuilds the form through InitForm,
' and edit requests are refused.
Imports System.Windows.Forms
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.CUtil.Plugins.Extensions
Imports Unique.CAIRS.WPF.CobrandUtil
Imports Infragistics.Win.UltraWinGrid

Public Class FrmTCOSeesControlNumsMenu
    Inherits CAIRSMenuSummaryTreeForm

#Region " Member Variables "

    ''' <summary>
    ''' Both grid fields point at grdPickList and are declared WithEvents so that the
    ''' OutlookGroupByChanged handler is wired.
    ''' </summary>
    Private WithEvents m_grdCalls As Infragistics.Win.UltraWinGrid.UltraGrid
    Private WithEvents m_CairsGridCalls As GridControl
    ''' <summary>
    ''' Shared and replaced on every call to Settings, so the most recently built form's actions
    ''' object is the one every instance sees.
    ''' </summary>
    Private Shared m_actions As TollTicketControlNumbersTCO
    ''' <summary>
    ''' Used both as a view name added to ViewList and as the Case value in ViewGroupRelatedColumn,
    ''' so the two must stay the same text.
    ''' </summary>
    Const mc_CustomView As String = "Custom View"

#End Region

#Region " Management "
    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(Settings(), e)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Must follow InitializeComponent, because grdPickList is created there.
        m_CairsGridCalls = grdPickList
        m_grdCalls = grdPickList.UltraGrid
        ' Add any initialization after the InitializeComponent() call. 
    End Sub

    Public Overloads Shared Function Settings() As CAIRSMenuListForm.MenuListHelper
        ' Settings runs inside the MyBase.New argument, so m_actions is assigned before the base
        ' constructor uses the helper.
        m_actions = New TollTicketControlNumbersTCO()
        Dim hlpr As New CAIRSMenuListForm.MenuListHelper(m_actions)
        hlpr.BannerImage = My.Resources.Images.AutoFill_Template24
        hlpr.Caption = "Toll Ticket Control Numbers for TCOs"
        Dim imlst As New System.Windows.Forms.ImageList
        imlst.TransparentColor = Color.Transparent
        hlpr.ImageList = imlst
        hlpr.ViewList.Add(m_actions.DisplayList.SchemaRef.Fn(Unique.CAIRS.Common.Schema.View.TollTicketControlNumbersTCO.Fields.Control_Number))
        hlpr.ViewList.Add(m_actions.DisplayList.SchemaRef.Fn(Unique.CAIRS.Common.Schema.View.TollTicketControlNumbersTCO.Fields.TCO))
        hlpr.ViewList.Add(mc_CustomView)

        Return hlpr
    End Function

#End Region


    Public Overloads Shared Function RelatedActions() As Utilities.Menu.IActionSecurityGroup
        Dim group As New ActionSecurityGroup(New Unique.CAIRS.Common.Actions.TollTicketControlNumbersTCO)
        group.AddActionClass(New Unique.CAIRS.Common.Actions.TollTicketControlNumbersTCO, "Dropdown Management")
        Return group
    End Function

    ''' <summary>
    ''' GroupByBand is cleared on every view change. The custom view enables custom grouping and
    ''' returns the grid's current group-by column keys, while any other view disables it and uses
    ''' the base column.
    ''' </summary>
    Public Overrides Function ViewGroupRelatedColumn(ByVal viewGroupName As String) As String
        'Reset OutlookGroupBy to ""
        grdPickList.GroupByBand = Nothing

        Select Case viewGroupName
            Case mc_CustomView
                grdPickList.AllowCustomGroupBy = True
                Return grdPickList.GetGroupByColumnKeys
            Case Else
                grdPickList.AllowCustomGroupBy = False
                Return MyBase.ViewGroupRelatedColumn(viewGroupName)
        End Select
    End Function

    Protected Overrides Sub LoadTreeDataAsync(ByVal treeController As ControlUtilities.GridTreeController.UniqueGridTreeController)
        ' The flag is set before the base load starts, so that load runs with search-on-demand
        ' off.
        treeController.UseSearchOnDemand = False
        MyBase.LoadTreeDataAsync(treeController)
    End Sub

    Protected Overrides Sub TreeControllerAfterDataLoaded(ByVal sender As Object, ByVal e As ControlUtilities.GridTreeController.UniqueGridTreeController.DataLoadedEventArgs)
        MyBase.TreeControllerAfterDataLoaded(sender, e)
        ' Applies only while the custom view is active. A missing child band list turns custom
        ' grouping off, and an empty list leaves GroupByBand as it was.
        If grdPickList.AllowCustomGroupBy Then

            Dim childBandList As List(Of ControlUtilities.GridTreeController.ZenleMexBand) = TreeControllerForForm.PrimaryBand.ChildBandList
            If childBandList Is Nothing Then
                grdPickList.GroupByBand = Nothing
                grdPickList.AllowCustomGroupBy = False
            ElseIf childBandList.Count > 0 Then
                grdPickList.GroupByBand = childBandList(0).GridBand
            End If
        End If
    End Sub

    Protected Overrides Sub AfterTreeDataLoaded()
        ' The summary step treats the grid as a simple list only when the last loaded view is
        ' named exactly "Simple List".
        CallSummaryManager.ManageSummary(m_UltraGrid, m_lastViewLoaded, "Simple List")
    End Sub

    Private Sub m_cairsGridCalls_OutlookGroupByChanged(ByVal sender As Object, ByVal e As GridControl.OutlookGroupByChangedEventArgs) Handles m_CairsGridCalls.OutlookGroupByChanged
        ' Any user change to the Outlook group-by rebuilds the form.
        InitForm()
    End Sub

    Protected Overrides Sub EditSelectedRecord_CreateAndShowEditForm(row As UltraGridRow)
        ' Editing a row shows a message instead of opening an edit form.
        DisplayMessage.Show("This record is not editable.")
    End Sub

    Public Class CallSummaryManager

        ''' <summary>
        ''' Converts the view name into the Boolean overload's flag; for example, "Simple List"
        ''' against "Simple List" gives True, so no totals are added.
        ''' </summary>
        Public Overloads Shared Sub ManageSummary(ByVal ultraGridCalls As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal lastViewLoaded As String, ByVal simpleSummaryViewKey As String)
            ManageSummary(ultraGridCalls, lastViewLoaded = simpleSummaryViewKey)
        End Sub

        Public Overloads Shared Sub ManageSummary(ByVal ultraGridCalls As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal isSimpleListView As Boolean)
            ' An empty band 0 (no columns) leaves the grid untouched.
            If ultraGridCalls.DisplayLayout.Bands(0).Columns.Count = 0 Then Exit Sub

            Dim BandToIterate As UltraGridBand

            Dim TotalsBand As UltraGridBand
            ' A simple list has no totals band, so the check below exits early; every other view
            ' puts totals on band 0.
            If isSimpleListView Then
                TotalsBand = Nothing
                BandToIterate = ultraGridCalls.DisplayLayout.Bands(0)
            Else
                TotalsBand = ultraGridCalls.DisplayLayout.Bands(0)
                ' Bands(1) is read only when the grid has a second band.
                If ultraGridCalls.DisplayLayout.Bands.Count > 1 Then BandToIterate = ultraGridCalls.DisplayLayout.Bands(1)
            End If
            ' This early exit is what keeps the simple list view from ever getting a summary row.
            If TotalsBand Is Nothing Then Exit Sub


            ultraGridCalls.DisplayLayout.Override.GroupBySummaryDisplayStyle = Infragistics.Win.UltraWinGrid.GroupBySummaryDisplayStyle.SummaryCells
            ultraGridCalls.DisplayLayout.Override.SummaryFooterCaptionVisible = Infragistics.Win.DefaultableBoolean.False

            TotalsBand.SummaryFooterCaption = String.Empty
            ' Added only once per band, so repeated loads do not stack duplicate "TTotals"
            ' summaries; the summary counts rows on band 0's first column.
            If TotalsBand.Summaries.Count = 0 Then
                TotalsBand.Summaries.Add("TTotals", Infragistics.Win.UltraWinGrid.SummaryType.Count, TotalsBand.Columns(0), Infragistics.Win.UltraWinGrid.SummaryPosition.UseSummaryPositionColumn)
                TotalsBand.Summaries("TTotals").DisplayFormat = "Totals"
                TotalsBand.Summaries("TTotals").Appearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True
            End If
        End Sub

    End Class

End Class
