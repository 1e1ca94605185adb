Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' The client's display rules for grids and fields: the standard fonts and colours, the standard
''' look of a grid, the drop-down lists of a field (from the "DropDown_" tables of a DataSet, rows
''' of ValueKEY and DataVALUE), showing and hiding columns, the required-field mark of a caption
''' and the grid keys of the lists.
''' </summary>
Partial Public NotInheritable Class Displays

    ''' <summary>A display helper for formatting a grid from its DataSet (SetExtendedProperties).</summary>
    Public Sub New()
    End Sub

    ''' <summary>The mark a caption of a required field ends with.</summary>
    Public Const RequiredFieldIndicator As String = " *"

    Public Shared ReadOnly Property ColorOutlookLightBlue As Color
        Get
            Return Color.FromArgb(191, 219, 255)
        End Get
    End Property

    Public Shared ReadOnly Property ColorOutlookDarkBlue As Color
        Get
            Return Color.FromArgb(101, 147, 207)
        End Get
    End Property

#Region "Fonts"

    Public Shared Sub ApplyStandardFont(ByVal fontData As FontData)
        Unique.CAIRS.Common.Display.FontManager.ApplyStandardFont(fontData)
    End Sub

    Public Shared Function ApplyStandardFont(Optional ByVal fontSize As Single = Unique.CAIRS.Common.Display.FontManager.APPLICATION_STANDARD_FONT_SIZE, Optional ByVal fontStyle As FontStyle = FontStyle.Regular) As Font
        Return Unique.CAIRS.Common.Display.FontManager.ApplyStandardFont(fontSize, fontStyle)
    End Function

    Public Shared Function ApplyStandardFont(ByVal fontStyle As FontStyle) As Font
        Return Unique.CAIRS.Common.Display.FontManager.ApplyStandardFont(fontStyle)
    End Function

    Public Shared Function ApplyStandardReportFont(Optional ByVal fontSize As Single = Unique.CAIRS.Common.Display.FontManager.REPORT_STANDARD_FONT_SIZE, Optional ByVal fontStyle As FontStyle = FontStyle.Regular) As Infragistics.Documents.Report.Text.Style
        Return Unique.CAIRS.Common.Display.FontManager.ApplyStandardReportFont(fontSize, fontStyle)
    End Function

    Public Shared Function ApplyStandardHeadingFont(Optional ByVal fontSize As Single = Unique.CAIRS.Common.Display.FontManager.REPORT_HEADING_STANDARD_FONT_SIZE, Optional ByVal fontStyle As FontStyle = FontStyle.Bold) As Infragistics.Documents.Report.Text.Style
        Return Unique.CAIRS.Common.Display.FontManager.ApplyStandardHeadingFont(fontSize, fontStyle)
    End Function

#End Region

#Region "Grid look"

    ''' <summary>The standard look of a grid: standard font, header colours, row selectors; allowGroupBy shows the group-by area.</summary>
    Public Shared Sub ApplyStandardGridAppearance(ByVal grid As UltraGrid, Optional ByVal allowGroupBy As Boolean = False)
        With grid.DisplayLayout
            ApplyStandardFont(.Appearance.FontData)
            .Override.HeaderAppearance.BackColor = ColorOutlookLightBlue
            .Override.RowSelectors = DefaultableBoolean.True
            .GroupByBox.Hidden = Not allowGroupBy
        End With
        For Each band As UltraGridBand In grid.DisplayLayout.Bands
            ApplyStandardGridAppearance(band)
        Next
    End Sub

    ''' <summary>The standard look of a band: header colour and column widths.</summary>
    Public Shared Sub ApplyStandardGridAppearance(ByVal band As UltraGridBand)
        band.Override.HeaderAppearance.BackColor = ColorOutlookLightBlue
        For Each col As UltraGridColumn In band.Columns
            ApplyStandardGridColumnWidth(col)
        Next
    End Sub

    ''' <summary>A column is as wide as its caption needs, at least 60 and at most 300 pixels.</summary>
    Public Shared Sub ApplyStandardGridColumnWidth(ByVal col As UltraGridColumn)
        Dim captionWidth As Integer = TextRenderer.MeasureText(If(col.Header.Caption, col.Key), ApplyStandardFont()).Width + 20
        col.Width = Math.Max(60, Math.Min(300, captionWidth))
    End Sub

    Public Shared Sub HideAllColumns(ByVal grid As UltraGrid)
        For Each band As UltraGridBand In grid.DisplayLayout.Bands
            For Each col As UltraGridColumn In band.Columns
                col.Hidden = True
            Next
        Next
    End Sub

    ''' <summary>Hides these columns of the first band.</summary>
    Public Shared Sub HideColumns(ByVal grid As UltraGrid, ByVal columnKeys() As String)
        HideColumns(grid, 0, columnKeys)
    End Sub

    Public Shared Sub HideColumns(ByVal grid As UltraGrid, ByVal bandIndex As Integer, ByVal columnKeys() As String)
        SetColumnsHidden(grid, bandIndex, columnKeys, True)
    End Sub

    ''' <summary>Shows these columns of the first band.</summary>
    Public Shared Sub ShowColumns(ByVal grid As UltraGrid, ByVal columnKeys() As String)
        SetColumnsHidden(grid, 0, columnKeys, False)
    End Sub

    Private Shared Sub SetColumnsHidden(ByVal grid As UltraGrid, ByVal bandIndex As Integer, ByVal columnKeys() As String, ByVal hidden As Boolean)
        If bandIndex >= grid.DisplayLayout.Bands.Count Then Exit Sub
        Dim band As UltraGridBand = grid.DisplayLayout.Bands(bandIndex)
        For Each key As String In columnKeys
            If band.Columns.Exists(key) Then band.Columns(key).Hidden = hidden
        Next
    End Sub

    ''' <summary>The DataColumn a grid column of the first band shows (Nothing when the grid is not bound to a table).</summary>
    Public Shared Function GetDataColumnFromUltraGrid(ByVal grid As UltraGrid, ByVal columnKey As String) As DataColumn
        Dim table As DataTable = TryCast(grid.DataSource, DataTable)
        If table Is Nothing Then
            Dim ds As DataSet = TryCast(grid.DataSource, DataSet)
            If ds IsNot Nothing AndAlso ds.Tables.Count > 0 Then table = ds.Tables(0)
        End If
        If table Is Nothing OrElse Not table.Columns.Contains(columnKey) Then Return Nothing
        Return table.Columns(columnKey)
    End Function

#End Region

#Region "Captions"

    ''' <summary>A column name as a caption: "Site_GUID" and "SiteGUID" become "Site GUID".</summary>
    Public Shared Function FormatCaptionForDisplay(ByVal columnName As String) As String
        If String.IsNullOrEmpty(columnName) Then Return String.Empty
        Return Unique.Utilities.StringManip.FormatVariableNameForDisplay(columnName.Replace("_", " ").Trim())
    End Function

    Public Shared Function HasRequiredFieldIndicator(ByVal caption As String) As Boolean
        Return caption IsNot Nothing AndAlso caption.EndsWith(RequiredFieldIndicator)
    End Function

    Public Shared Function HasRequiredFieldIndicator(ByVal col As UltraGridColumn) As Boolean
        Return HasRequiredFieldIndicator(col.Header.Caption)
    End Function

    Public Shared Function GetFieldCaptionWithRequiredIndicator(ByVal caption As String) As String
        If HasRequiredFieldIndicator(caption) Then Return caption
        Return caption & RequiredFieldIndicator
    End Function

    Public Shared Function GetFieldCaptionWithoutRequiredIndicator(ByVal caption As String) As String
        If Not HasRequiredFieldIndicator(caption) Then Return caption
        Return caption.Substring(0, caption.Length - RequiredFieldIndicator.Length)
    End Function

    Public Shared Function GetFieldCaptionWithoutRequiredIndicator(ByVal col As UltraGridColumn) As String
        Return GetFieldCaptionWithoutRequiredIndicator(col.Header.Caption)
    End Function

#End Region

#Region "Drop-downs"

    ''' <summary>The name of the table of a DataSet that holds a field's drop-down list.</summary>
    Public Shared Function DropDownTableName(ByVal fieldName As String) As String
        Return Unique.CAIRS.Common.Display.Properties.DropDownTableName(fieldName)
    End Function

    ''' <summary>
    ''' A drop-down list from a drop-down table: the ValueKEY of each row is the value, its
    ''' DataVALUE the text (else the first and second columns). valueList is filled when given.
    ''' </summary>
    Public Shared Function BuildDropdownFromDataTable(ByVal table As DataTable, Optional ByVal valueList As ValueList = Nothing, Optional ByVal style As ColumnStyle = ColumnStyle.Default) As ValueList
        If valueList Is Nothing Then valueList = New ValueList()
        valueList.ValueListItems.Clear()
        If table Is Nothing OrElse table.Columns.Count = 0 Then Return valueList
        Dim keyColumn As DataColumn = If(table.Columns.Contains("ValueKEY"), table.Columns("ValueKEY"), table.Columns(0))
        Dim textColumn As DataColumn = If(table.Columns.Contains("DataVALUE"), table.Columns("DataVALUE"), If(table.Columns.Count > 1, table.Columns(1), keyColumn))
        For Each row As DataRow In table.Rows
            If row.RowState = DataRowState.Deleted Then Continue For
            valueList.ValueListItems.Add(row(keyColumn), Convert.ToString(row(textColumn)))
        Next
        Return valueList
    End Function

    ''' <summary>
    ''' When the DataSet holds a drop-down table for the column, the grid column gets its list
    ''' (without a column, the cell gets it: Displays.Cell.vb). Returns whether one was found.
    ''' </summary>
    Public Shared Function CheckForAndSetupDropdownIfFound(ByVal dc As DataColumn, ByVal ds As DataSet, ByVal grid As UltraGrid, ByVal gridCol As UltraGridColumn, ByVal cell As UltraGridCell) As Boolean
        If dc Is Nothing OrElse ds Is Nothing Then Return False
        Dim tableName As String = DropDownTableName(dc.ColumnName)
        If Not ds.Tables.Contains(tableName) Then Return False
        Dim list As ValueList = BuildDropdownFromDataTable(ds.Tables(tableName))
        If gridCol IsNot Nothing Then
            gridCol.ValueList = list
            gridCol.Style = ColumnStyle.DropDownList
        ElseIf cell IsNot Nothing Then
            SetCellValueList(cell, list)
        End If
        Return True
    End Function

    ''' <summary>Gives one cell its own drop-down list (Displays.Cell.vb).</summary>
    Partial Private Shared Sub SetCellValueList(ByVal cell As UltraGridCell, ByVal list As ValueList)
    End Sub

    ''' <summary>
    ''' Formats a band of a grid from a table of its DataSet (the band's table, else tableIndex):
    ''' captions, the columns the display properties hide or show, widths, read-only columns (all
    ''' of them unless allowEdit) and drop-down lists. useCardView shows the band as cards;
    ''' columnOrder, when given, orders the columns shown.
    ''' </summary>
    Public Sub SetExtendedProperties(ByVal ds As DataSet, ByVal band As UltraGridBand, ByVal grid As UltraGrid, ByVal allowEdit As Boolean, ByVal tableIndex As Integer, ByVal useCardView As Boolean, ByVal columnOrder As IList(Of String))
        If ds Is Nothing OrElse band Is Nothing Then Exit Sub
        Dim table As DataTable = If(ds.Tables.Contains(band.Key), ds.Tables(band.Key), If(tableIndex < ds.Tables.Count, ds.Tables(tableIndex), Nothing))
        If table Is Nothing Then Exit Sub
        band.CardView = useCardView
        For Each col As UltraGridColumn In band.Columns
            If Not table.Columns.Contains(col.Key) Then Continue For
            Dim dc As DataColumn = table.Columns(col.Key)
            col.Header.Caption = dc.Caption
            col.Hidden = Not Unique.CAIRS.Common.Display.Properties.ColumnVisible(dc)
            Dim width As Integer? = Unique.CAIRS.Common.Display.Properties.ColumnWidth(dc)
            If width.HasValue AndAlso width.Value > 0 Then col.Width = width.Value
            col.CellActivation = If(allowEdit AndAlso Not Unique.CAIRS.Common.Display.Properties.ColumnReadOnly(dc) AndAlso Not dc.ReadOnly, Activation.AllowEdit, Activation.NoEdit)
            CheckForAndSetupDropdownIfFound(dc, ds, grid, col, Nothing)
        Next
        If columnOrder IsNot Nothing Then
            Dim position As Integer = 0
            For Each key As String In columnOrder
                If Not band.Columns.Exists(key) Then Continue For
                band.Columns(key).Header.VisiblePosition = position
                position += 1
            Next
        End If
    End Sub

    ''' <summary>Formats band bandIndex of the grid from table tableIndex of the DataSet (see the other overload); the base formatting does not use sortKey.</summary>
    Public Sub SetExtendedProperties(ByVal ds As DataSet, ByVal grid As UltraGrid, Optional ByVal allowEdit As Boolean = False, Optional ByVal tableIndex As Integer = 0, Optional ByVal useCardView As Boolean = False, Optional ByVal sortKey As String = Nothing, Optional ByVal bandIndex As Integer = 0)
        If bandIndex >= grid.DisplayLayout.Bands.Count Then Exit Sub
        SetExtendedProperties(ds, grid.DisplayLayout.Bands(bandIndex), grid, allowEdit, tableIndex, useCardView, Nothing)
    End Sub

    ''' <summary>Gives every column of the grid's first band whose drop-down table is in the DataSet its list.</summary>
    Public Shared Sub MakeDropDown(ByVal ds As DataSet, ByVal grid As UltraGrid)
        If ds Is Nothing OrElse grid.DisplayLayout.Bands.Count = 0 Then Exit Sub
        Dim band As UltraGridBand = grid.DisplayLayout.Bands(0)
        For Each col As UltraGridColumn In band.Columns
            Dim dc As DataColumn = GetDataColumnFromUltraGrid(grid, col.Key)
            If dc Is Nothing Then Continue For
            Dim tableName As String = DropDownTableName(dc.ColumnName)
            If Not ds.Tables.Contains(tableName) Then Continue For
            col.ValueList = BuildDropdownFromDataTable(ds.Tables(tableName))
            col.Style = ColumnStyle.DropDownList
        Next
    End Sub

#End Region

#Region "Keys"

    ''' <summary>
    ''' The list keys of a grid: Up and Down move between rows (leaving the cell being edited),
    ''' Enter moves to the next row; with suppressEditingKeys, Delete does not delete rows.
    ''' </summary>
    Public Shared Sub ManageGridKeyDownEvent(ByVal grid As UltraGrid, ByVal sender As Object, ByVal e As KeyEventArgs, ByVal suppressEditingKeys As Boolean)
        If grid.ActiveCell IsNot Nothing AndAlso grid.ActiveCell.DroppedDown Then Exit Sub
        Select Case e.KeyCode
            Case Keys.Up
                grid.PerformAction(UltraGridAction.ExitEditMode)
                grid.PerformAction(UltraGridAction.AboveCell)
                e.Handled = True
            Case Keys.Down
                grid.PerformAction(UltraGridAction.ExitEditMode)
                grid.PerformAction(UltraGridAction.BelowCell)
                e.Handled = True
            Case Keys.Enter
                grid.PerformAction(UltraGridAction.ExitEditMode)
                grid.PerformAction(UltraGridAction.BelowCell)
                e.Handled = True
            Case Keys.Delete
                If suppressEditingKeys AndAlso grid.ActiveCell Is Nothing Then e.Handled = True
        End Select
    End Sub

    ''' <summary>Typing in a cell that is not being edited starts editing it.</summary>
    Public Shared Sub ManageGridKeyPressEvent(ByVal grid As UltraGrid, ByVal sender As Object, ByVal e As KeyPressEventArgs)
        If grid.ActiveCell Is Nothing OrElse grid.ActiveCell.IsInEditMode OrElse Char.IsControl(e.KeyChar) Then Exit Sub
        If grid.ActiveCell.Activation = Activation.AllowEdit Then grid.PerformAction(UltraGridAction.EnterEditMode)
    End Sub

    ''' <summary>A drop-down cell keeps only values of its list: typed text that is not in it is put back.</summary>
    Public Shared Sub GridManageBeforeExitEditMode(ByVal cell As UltraGridCell)
        If cell Is Nothing Then Exit Sub
        Dim list As ValueList = TryCast(If(cell.ValueList, cell.Column.ValueList), ValueList)
        If list Is Nothing OrElse list.ValueListItems.Count = 0 OrElse String.IsNullOrEmpty(cell.Text) Then Exit Sub
        Dim matched As Boolean = False
        For Each item As ValueListItem In list.ValueListItems
            If String.Equals(item.DisplayText, cell.Text, StringComparison.CurrentCultureIgnoreCase) Then
                matched = True
                Exit For
            End If
        Next
        If Not matched Then cell.CancelUpdate()
    End Sub

#End Region

End Class
