Imports Unique.CAIRS.Core.Business.CustomReport.CoreCommand.ExportData
Imports TemplateTable = Unique.CAIRS.Common.Helpers.Table.CustomReport

''' <summary>
''' A page that runs short shrinks a group of shrinkable rows from its first row down; a row the
''' export skips for want of data takes no part.
''' </summary>
Public Class CustomReportRowGroupShrinkTests

    <Fact>
    Public Sub ASkippedRowLeavesTheShrinkToTheShownRows()
        Dim rows As New TemplateTable.Row()
        Dim manager As New ReportRowGroupManager(Nothing, New ExcelGridCursor With {.LstColumnsInGrid = New List(Of TemplateTable.Column.FieldValueClass)}, Nothing)
        Dim group As New ReportRowGroup(manager)
        Dim shown As TemplateTable.Row.FieldValueClass = Nothing
        For Each height As Integer In {10, 20}
            rows.NewRow()
            rows.Values.GUID = Guid.NewGuid
            rows.Values.RowHeight = height
            rows.Values.AllowAutomaticShrinking = True
            rows.AddCurrentRow()
            group.Rows.Add(rows.Values)
            shown = rows.Values
        Next
        Dim skipped As TemplateTable.Row.FieldValueClass = group.Rows.First()
        skipped.SkipThisRow = True
        manager.Lock()

        group.Shrink(15)

        Assert.Equal(5, shown.RowHeight)
        Assert.Equal(10, skipped.RowHeight)
    End Sub

End Class
