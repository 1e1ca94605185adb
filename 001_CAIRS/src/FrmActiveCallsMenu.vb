Option Strict On
Option Explicit On
Imports Unique.CAIRS

''' <summary>
''' Menu list of Active Calls: the records of Common.Actions.ActiveCalls (its list, update actions), opened in the generic record window.
''' </summary>
Public Class FrmActiveCallsMenu
    Inherits CAIRSMenuTreeForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(GetSettings(), e)
    End Sub

    ''' <summary>Shared because its result is passed to MyBase.New.</summary>
    Public Shared Function GetSettings() As MenuListHelper
        Dim settings As New MenuListHelper()
        settings.Caption = "Active Calls"
        settings.BannerImage = My.Resources.Images.Active_Call_24
        With settings.ActionItems
            .List = New MenuListHelper.MenuActions.ActionItem(Common.Actions.ActiveCalls.List)
            .Update = New MenuListHelper.MenuActions.ActionItem(Common.Actions.ActiveCalls.Update)
        End With
        Return settings
    End Function

    ''' <summary>The actions the menu entry's privileges are checked against.</summary>
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Return New Common.Actions.ActionSecurityGroup(New Common.Actions.ActiveCalls)
    End Function

    ''' <summary>The totals row of the call lists and the format of their call duration column.</summary>
    Public Class CallSummaryManager
        ''' <summary>
        ''' In a summary (grouped) view band 0 holds the group rows: it gets one "Totals" row. The
        ''' simple list has no summary band.
        ''' </summary>
        Public Shared Sub ManageSummary(ByVal ultraGridCalls As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal isSummaryView As Boolean)
            If Not isSummaryView Then Return
            If ultraGridCalls.DisplayLayout.Bands(0).Columns.Count = 0 Then Return
            Dim bndSummary As Infragistics.Win.UltraWinGrid.UltraGridBand = ultraGridCalls.DisplayLayout.Bands(0)
            ultraGridCalls.DisplayLayout.Override.GroupBySummaryDisplayStyle = Infragistics.Win.UltraWinGrid.GroupBySummaryDisplayStyle.SummaryCells
            ultraGridCalls.DisplayLayout.Override.SummaryFooterCaptionVisible = Infragistics.Win.DefaultableBoolean.False
            bndSummary.SummaryFooterCaption = String.Empty
            ' Added once, so reloading the view does not add a second totals row.
            If bndSummary.Summaries.Count = 0 Then
                bndSummary.Summaries.Add("TTotals", Infragistics.Win.UltraWinGrid.SummaryType.Count, bndSummary.Columns(0), Infragistics.Win.UltraWinGrid.SummaryPosition.UseSummaryPositionColumn)
                bndSummary.Summaries("TTotals").DisplayFormat = "Totals"
                bndSummary.Summaries("TTotals").Appearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True
            End If
        End Sub

        ''' <summary>
        ''' The duration column (a whole number: seconds, or minutes for wait times) of every band
        ''' that has it is shown right-aligned with thousands separators, and summed in the totals.
        ''' </summary>
        Public Shared Sub ManageCallDurationField(ByVal treeController As ControlUtilities.GridTreeController.UniqueGridTreeController, ByVal fieldName As String)
            If treeController Is Nothing OrElse String.IsNullOrEmpty(fieldName) Then Return
            Dim grid As Infragistics.Win.UltraWinGrid.UltraGrid = treeController.UltraGridRef
            If grid Is Nothing Then Return
            For Each band As Infragistics.Win.UltraWinGrid.UltraGridBand In grid.DisplayLayout.Bands
                If Not band.Columns.Exists(fieldName) Then Continue For
                Dim col As Infragistics.Win.UltraWinGrid.UltraGridColumn = band.Columns(fieldName)
                col.Format = "#,##0"
                col.CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
                Dim key As String = "TDuration_" & fieldName
                If band.Summaries.Count > 0 AndAlso Not band.Summaries.Exists(key) Then
                    band.Summaries.Add(key, Infragistics.Win.UltraWinGrid.SummaryType.Sum, col, Infragistics.Win.UltraWinGrid.SummaryPosition.UseSummaryPositionColumn)
                    band.Summaries(key).DisplayFormat = "{0:#,##0}"
                End If
            Next
        End Sub
    End Class

End Class
