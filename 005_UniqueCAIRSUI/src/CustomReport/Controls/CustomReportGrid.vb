Imports C1.Win.C1FlexGrid
Imports Unique.CAIRS.Common.Def.UIConcepts.Grid.Cell
Imports Unique.CAIRS.Common.Def.UIConcepts.Grid.Row
Imports Unique.CAIRS.Common.Def.UIConcepts.Grid.Column
Imports Unique.CAIRS.Common.Def.UIConcepts.Grid.Border
Imports Unique.CAIRS.UI.EventArgDefinition
Imports Unique.CAIRS.UI.MiscFunctions
Imports GridDef = Unique.CAIRS.Common.Def.UIConcepts.Grid

Namespace CustomReport.Controls
''' <summary>
''' Wraps a C1FlexGrid that shows one table of a report DataSet. It applies the row, column and cell
''' settings saved with that table and draws custom borders and related-data markers. Resizes,
''' edits, selection changes and mouse-ups are raised as the Grid* events.
''' </summary>
Public Class CustomReportGrid

#Region " Members "

    ''' <summary>
    ''' WithEvents is needed so that the manager's GridCellPropertiesChanged reaches the handler
    ''' below, which passes it on to the host.
    ''' </summary>
    Private WithEvents m_borderManager As CellBorderManager

#End Region

#Region " Constructors "

    ''' <summary>
    ''' The border manager starts with an empty cell property manager. It gets the table's real one
    ''' only when cell customization finds cell properties.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_borderManager = New CellBorderManager(New Unique.CAIRS.Common.Def.UIConcepts.Grid.Cell.CellPropertyManager)

    End Sub

#End Region

#Region " Public interface "

    Public Sub ClearDataSource()
        Me.DataSource = Nothing
        Me.DataMember = String.Empty
    End Sub

    Public Sub SetDataSource(ByVal p_dsSource As DataSet, _
        Optional ByVal p_dataMember As String = Nothing, _
        Optional ByVal p_applyCustomization As Boolean = True)
        ' In VB, Nothing = String.Empty is True, so the default Nothing also falls back to the
        ' first table's name. That lookup throws if the DataSet has no tables.
        If p_dataMember = String.Empty Then
            p_dataMember = p_dsSource.Tables(0).TableName
        End If

        ' Redraw is turned off while binding and customizing, and restored in Finally, so a
        ' failure does not leave the grid frozen.
        Dim p_savedRedraw = Me.Redraw
        Me.Redraw = False
        Try
            ' The member is cleared before the source changes, so the old table name is never
            ' bound against the new DataSet.
            Me.DataMember = String.Empty
            Me.DataSource = p_dsSource
            Me.DataMember = p_dataMember
            If p_applyCustomization Then
                Me.ApplyDataSourceCustomization()
            End If
        Finally
            Me.Redraw = p_savedRedraw
        End Try
    End Sub

    Public Property DataSource() As Object
        Get
            Return fg.DataSource
        End Get
        Set(ByVal value As Object)
            fg.DataSource = value
        End Set
    End Property

    Public Property DataMember() As String
        Get
            Return fg.DataMember
        End Get
        Set(ByVal value As String)
            fg.DataMember = value
        End Set
    End Property

    ''' <summary>
    ''' Commits any open cell edit before the caller reads data. Throws if the grid's editor rejects
    ''' the value.
    ''' </summary>
    Public Sub UpdateActiveCell()
        If fg.Editor IsNot Nothing Then
            If Not fg.FinishEditing() Then
                Throw New ApplicationException("Failed to apply changes to the cell in edit mode.")
            End If
        End If
    End Sub

    Private Function GetColumnExtendedPropertyManager() As GridDef.Column.ExtendedPropertyManager
        ' Throws if DataSource is not a DataSet or has no table named DataMember. The
        ' GetNewOrExisting* callers rely on this to fall back to new properties.
        Dim ds As DataSet = CType(Me.DataSource, DataSet)
        Dim dt As DataTable = ds.Tables(Me.DataMember)
        Return GetColumnExtendedPropertyManager(dt)
    End Function

    Private Function GetColumnExtendedPropertyManager(ByVal dtMember As DataTable) As GridDef.Column.ExtendedPropertyManager
        Return New GridDef.Column.ExtendedPropertyManager(dtMember)
    End Function

    Private Function GetRowExtendedPropertyManager() As GridDef.Row.ExtendedPropertyManager
        Dim ds As DataSet = CType(Me.DataSource, DataSet)
        Dim dt As DataTable = ds.Tables(Me.DataMember)
        Return GetRowExtendedPropertyManager(dt)
    End Function

    Private Function GetRowExtendedPropertyManager(ByVal dtMember As DataTable) As GridDef.Row.ExtendedPropertyManager
        Return New GridDef.Row.ExtendedPropertyManager(dtMember)
    End Function

    ''' <summary>
    ''' Requires DataSource to be a DataSet that contains a table named DataMember.
    ''' </summary>
    Public Sub ApplyDataSourceCustomization()
        Dim savedRedraw = Me.Redraw
        Me.Redraw = False
        Try
            Dim ds As DataSet = CType(Me.DataSource, DataSet)
            Dim dtMember As DataTable = ds.Tables(Me.DataMember)

            ApplyDataSourceCustomization_DoRows(dtMember)
            ApplyDataSourceCustomization_DoColumns(dtMember)
            ApplyDataSourceCustomization_DoCells(dtMember)
        Finally
            Me.Redraw = savedRedraw
        End Try
    End Sub

    Private Sub ApplyDataSourceCustomization_DoRows(ByVal dtMember As DataTable)

        Dim propertyManager As New GridDef.Row.ExtendedPropertyManager(dtMember)
        If Not propertyManager.HasRowProperties Then
            ' Nothing to do.
            Exit Sub
        End If

        ' Get the row property manager.
        Dim rowProperties As GridDef.Row.RowPropertyManager = propertyManager.GetPropertyManager()

        ' Get row count as of now.
        Dim rowCount As Integer = Me.fg.Rows.Count

        ' Do the rows.
        For Each onePropertySet As SingleRowProperties In rowProperties
            If onePropertySet.RowHeight.HasValue Then
                Dim idxLooking As Integer = onePropertySet.Index
                ' Saved indexes are used directly as grid row indexes. Entries past the current
                ' row count are skipped rather than raising an error.
                If rowCount > idxLooking Then
                    Me.fg.Rows(idxLooking).Height = onePropertySet.RowHeight.Value
                End If
            End If
        Next
    End Sub

    Private Sub ApplyDataSourceCustomization_DoColumns(ByVal dtMember As DataTable)

        Dim propertyManager As New GridDef.Column.ExtendedPropertyManager(dtMember)
        If Not propertyManager.HasColumnProperties Then
            ' Nothing to do.
            Exit Sub
        End If

        ' Get the column property manager.
        Dim columnProperties As ColumnPropertyManager = propertyManager.GetPropertyManager()

        ' Get column count as of now.
        Dim colCount As Integer = Me.fg.Cols.Count

        ' Do the columns.
        For Each oneColumnPropertySet As SingleColumnProperties In columnProperties
            ' This will be the column we find and operate on with custom properties.
            Dim colStraw As C1.Win.C1FlexGrid.Column = Nothing

            ' Find correct column.  They should be in correct order, but can't bet on the data being any good...
            If Me.fg.Cols.Contains(oneColumnPropertySet.DataKey) Then
                ' First, try by the stored data key.  If we store it as string, a table key can only be.
                colStraw = fg.Cols(oneColumnPropertySet.DataKey)
            ElseIf oneColumnPropertySet.Index < colCount Then
                ' Second, by column number.  We've already checked that it exists in the grid.
                colStraw = fg.Cols(oneColumnPropertySet.Index)
            Else
                'we have a column entry for a column no longer here.  Let's be careful not to delete it.
                Continue For
            End If

            ' Okay, we now have a column.  Do we have a property set for it?
            ' If we are here, the answer is "yes" for sure.

            If oneColumnPropertySet.Visible.HasValue Then
                ' Columns with no stored visibility are made visible. Reapplying settings
                ' therefore undoes any hiding that was not saved.
                colStraw.Visible = oneColumnPropertySet.Visible.Value
            Else
                ' Default the visibility to true.
                colStraw.Visible = True
            End If

            ' We need to do the caption again.  Only the dictionary entry gets stored in property.
            If colStraw.DataIndex >= 0 Then
                ' DataIndex < 0 means the column is not bound to a table column, so it has no
                ' table caption to copy.
                colStraw.Caption = dtMember.Columns(colStraw.DataIndex).Caption
            End If
            If oneColumnPropertySet.ColumnWidth.HasValue Then
                ' Without a stored width, the column keeps its current width.
                colStraw.Width = oneColumnPropertySet.ColumnWidth.Value
            End If
        Next

    End Sub

    Private Sub ApplyDataSourceCustomization_DoCells(ByVal dtMember As DataTable)

        Dim propertyManager As New GridDef.Cell.ExtendedPropertyManager(dtMember)

        If Not propertyManager.HasCellProperties Then
            ' Nothing to do.
            Return
        End If

        ' First, get the cell property manager.
        Dim cellProperties As GridDef.Cell.CellPropertyManager = propertyManager.GetCellPropertyManager()

        ' Second, run through the grid and set all of the grid's cells based on the collection.
        ' Start at row 1 of the column, and cell range, of the full grid except where column header would be:
        For rowIdx As Integer = 1 To fg.Rows.Count - 1
            ' Rows and columns start at 1 here, whatever the grid's fixed counts are. Cell
            ' properties are keyed by grid row and column.
            For colIdx As Integer = 1 To fg.Cols.Count - 1
                Dim oneCell As GridDef.Cell.SingleCellProperties = Nothing
                If cellProperties.TryGetCell(rowIdx, colIdx, oneCell) Then

                    ' First get the cell's display style.
                    Dim colStyle As CellStyle = fg.GetCellStyleDisplay(rowIdx, colIdx)

                    ' Second, set the font styles.
                    Dim theStyle As FontStyle = FontStyle.Regular
                    If oneCell.FontBold Then
                        theStyle = theStyle Or FontStyle.Bold
                    End If
                    If oneCell.FontItalic Then
                        theStyle = theStyle Or FontStyle.Italic
                    End If
                    If oneCell.FontUnderline Then
                        theStyle = theStyle Or FontStyle.Underline
                    End If
                    ' The grid's font name is always used, with the saved size and style. Example:
                    ' FontSize 10, bold and underline gives a 10-point Bold Or Underline font.
                    Dim newFont As Font = New Font(fg.Font.Name, CType(oneCell.FontSize, Single), theStyle)
                    If Not StyleMatchesFont(colStyle, newFont) Then
                        ' Don't muck with styles on a cell which already has the style set to all the same properties.
                        ' Formatting messed up when this is done, solved the problem.
                        Dim cellStyle As CellStyle = fg.GetCellStyle(rowIdx, colIdx)
                        ' The font is applied only to a cell that has no style of its own. A cell
                        ' that already has one keeps its existing font.
                        If cellStyle Is Nothing Then
                            ' A GUID name gives each customized cell its own style entry, based on
                            ' its current display style. Each such cell adds one entry to
                            ' fg.Styles.
                            cellStyle = fg.Styles.Add(Guid.NewGuid.ToString(), colStyle)
                            cellStyle.Font = newFont

                            fg.SetCellStyle(rowIdx, colIdx, cellStyle)
                        Else
                            newFont.Dispose()
                        End If
                    Else
                        newFont.Dispose()
                    End If

                    ' Third, set the text wrapping.
                    ' Can't just change the alignment of the styles because, multiline into multiple cell splits is annoying.
                    Dim wrapStyle As CellStyle = fg.GetCellStyle(rowIdx, colIdx)
                    If wrapStyle Is Nothing Then
                        wrapStyle = fg.Styles.Add(Guid.NewGuid.ToString(), colStyle)
                        fg.SetCellStyle(rowIdx, colIdx, wrapStyle)
                    End If
                    wrapStyle.WordWrap = oneCell.WrapText
                End If
            Next
        Next

        ' The cell border manager needs the cell property manager for cells with references to other table
        ' columns, in order to interrogate those for any borders, in particular left and top.
        m_borderManager.CellPropertyManager = cellProperties

        ' Be sure to repaint the borders per the configuration.
        fg.Invalidate()
    End Sub

    Private Function StyleMatchesFont(ByVal style As C1.Win.C1FlexGrid.CellStyle, _
                                        ByVal font As Font) As Boolean
        ' A style with no font never matches. Otherwise, name, size and style flags must all be
        ' equal.
        If style.Font Is Nothing OrElse style.Font.Name <> font.Name OrElse style.Font.Size <> font.Size OrElse _
        style.Font.Style <> font.Style Then
            Return False
        End If

        Return True
    End Function

    <System.ComponentModel.DefaultValue(GetType(Boolean), "True")> _
        Public Property Redraw() As Boolean
        Get
            Return fg.Redraw
        End Get
        Set(ByVal value As Boolean)
            fg.Redraw = value
        End Set
    End Property

#End Region

#Region " Events "

    Public Delegate Sub GridSelectionChangedEventHandler(ByVal sender As Object, ByVal e As EventArgDefinition.GridSelectionEventArgs)
    Public Delegate Sub GridRowResizedEventHandler(ByVal sender As Object, ByVal e As EventArgDefinition.GridRowEventArgs)
    Public Delegate Sub GridColumnResizedEventHandler(ByVal sender As Object, ByVal e As EventArgDefinition.GridColumnEventArgs)
    Public Delegate Sub GridCellPropertiesChangedEventHandler(ByVal sender As Object, ByVal e As EventArgDefinition.GridCellEventArgs)
    Public Delegate Sub GridMouseUpEventHandler(ByVal sender As Object, ByVal e As EventArgDefinition.GridMouseLocationEventArgs)

    Public Event GridSelectionChanged As GridSelectionChangedEventHandler
    Public Event GridRowResized As GridRowResizedEventHandler
    Public Event GridColumnResized As GridColumnResizedEventHandler
    Public Event GridCellPropertiesChanged As GridCellPropertiesChangedEventHandler
    Public Event GridMouseUp As GridMouseUpEventHandler

#End Region

#Region " C1FlexGrid events "

    Private Sub fg_OwnerDrawCell(ByVal sender As Object, _
                                 ByVal e As C1.Win.C1FlexGrid.OwnerDrawCellEventArgs) Handles fg.OwnerDrawCell

        ' Fixed rows and columns are drawn in full. Data cells skip the grid's own border, so only
        ' the borders drawn below show on them.
        If e.Row < fg.Rows.Fixed Then
            e.DrawCell()
        ElseIf e.Col < fg.Cols.Fixed Then
            e.DrawCell()
        Else
            e.DrawCell(DrawCellFlags.Background Or DrawCellFlags.Content)
        End If

        ' Draw borders as needed on the cell.

        Dim props As SingleCellProperties = Nothing
        ' Only cells known to the border manager get a right or bottom border and the marker.
        If m_borderManager.TryGetCellProperties(e.Row, e.Col, props) Then
            ' If there is a no "related data text" then the later stuff will handle drawing the borders.
            ' Also if there aren't any actually specified.

            ' Do the related data text indicator, which is distinct from but interacts with the cell borders drawn.
            If props.RelatedDataText <> String.Empty Then
                ' Set up a triangle shape to draw in the control
                Dim triPts(2) As Point
                ' The marker is an 8-pixel corner triangle, clamped to the cell. Example: a cell
                ' from x=100 to x=105 gives hPoint = Max(100, 97) = 100, so the triangle stays
                ' inside.
                Dim hPoint = Math.Max(e.Bounds.Left, e.Bounds.Right - 8)
                Dim vPoint = Math.Min(e.Bounds.Bottom, e.Bounds.Top + 8)

                triPts(0) = New Point(hPoint, e.Bounds.Top)
                triPts(1) = New Point(e.Bounds.Right, e.Bounds.Top)
                triPts(2) = New Point(e.Bounds.Right, vPoint)

                ' Draw a triangle in the corner of the cell:
                Using triBrush As New SolidBrush(Color.Green)
                    e.Graphics.FillPolygon(triBrush, triPts)
                End Using
            End If

            ' The top or left border for the cell would already have been drawn by the flex grid.  We do these two
            ' additional below, and the top looks at cells above (for borders which appear in the current cell).

            If Me.ShouldDrawBorderForEdge(props.RightEdge) Then
                ' The caller owns the pen from GetPenForEdge and disposes it with Using.
                Using p As Pen = Me.GetPenForEdge(props.RightEdge)
                    e.Graphics.DrawLine(p, e.Bounds.Right, e.Bounds.Top, e.Bounds.Right, e.Bounds.Bottom)
                End Using
            End If
            If Me.ShouldDrawBorderForEdge(props.BottomEdge) Then
                Using p As Pen = Me.GetPenForEdge(props.BottomEdge)
                    e.Graphics.DrawLine(p, e.Bounds.Left, e.Bounds.Bottom, e.Bounds.Right, e.Bounds.Bottom)
                End Using
            End If
        End If

        ' Left and top borders are drawn by look-back to the preceding cell.
        If e.Row > 0 AndAlso e.Col > 0 Then
            ' Left:
            Dim leftProps As SingleCellProperties = Nothing
            ' A border is stored only on the right or bottom edge of the cell that owns it. This
            ' cell's left and top lines come from the neighbours' settings.
            If m_borderManager.TryGetCellProperties(e.Row, e.Col - 1, leftProps) Then
                If Me.ShouldDrawBorderForEdge(leftProps.RightEdge) Then
                    Using p As Pen = Me.GetPenForEdge(leftProps.RightEdge)
                        e.Graphics.DrawLine(p, e.Bounds.Left, e.Bounds.Top, e.Bounds.Left, e.Bounds.Bottom)
                    End Using
                End If
            End If

            ' Top:
            Dim topProps As SingleCellProperties = Nothing
            If m_borderManager.TryGetCellProperties(e.Row - 1, e.Col, topProps) Then
                If Me.ShouldDrawBorderForEdge(topProps.BottomEdge) Then
                    Using p As Pen = Me.GetPenForEdge(topProps.BottomEdge)
                        e.Graphics.DrawLine(p, e.Bounds.Left, e.Bounds.Top, e.Bounds.Right, e.Bounds.Top)
                    End Using
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' A missing edge and an edge with style None both mean no line.
    ''' </summary>
    Private Function ShouldDrawBorderForEdge(ByVal whichEdge As CellEdge) As Boolean
        If whichEdge Is Nothing OrElse whichEdge.BorderStyle = GridDef.Border.Style.None Then
            Return False
        End If
        Return True
    End Function

    Private Function GetPenForEdge(ByVal whichEdge As CellEdge) As Pen
        ' Thicker line for BorderStyle.Medium is set here:
        Dim penWidth As Integer = 1
        ' Medium is drawn 3 pixels wide. Every other style that is not None is drawn 1 pixel wide.
        If whichEdge.BorderStyle = GridDef.Border.Style.Medium Then
            penWidth = 3
        End If

        Dim oPen As New Pen(whichEdge.Color, penWidth)
        Return oPen
    End Function

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property SelectedRowColumnRange() As GridRange
        Get
            ' Hidden columns are trimmed from the right end only, and it stops at the first
            ' visible one. Example: selection 2..5 with 4 and 5 hidden gives RightCol 3. LeftCol
            ' is always kept, even if it is hidden.
            Dim retGridRange As GridRange = GridRange.InitRange(fg.Selection)

            ' Make it stop excluding those columns which are hidden:
            For curVisCol As Integer = retGridRange.RightCol To retGridRange.LeftCol + 1 Step -1
                If fg.Cols(curVisCol).Visible Then
                    Exit For
                End If

                retGridRange.RightCol = curVisCol - 1
            Next

            Return retGridRange
        End Get
        Set(ByVal value As GridRange)
            ' Invalid ranges are ignored, and the current selection stays as it is.
            If value.IsValid Then
                fg.Select(value.TopRow, value.LeftCol, value.BottomRow, value.RightCol)
            End If
        End Set
    End Property

    Public Sub SetBorderForSelectedCells(ByVal p_edge As CellBorder.Edge, ByVal p_style As GridDef.Border.Style)

        ' Uses the trimmed range, so hidden columns at the right end of the selection get no
        ' border.
        m_borderManager.SetBorderByRange(Me.SelectedRowColumnRange, p_edge, p_style)

        fg.Invalidate()

    End Sub

    Private Sub fg_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fg.AfterEdit
        ' Creates the cell's entry if it does not exist yet, so every edited cell ends up in the
        ' property manager.
        Dim props As SingleCellProperties = CType(m_borderManager.CellPropertyManager, BaseCellPropertyManager(Of Integer, SingleCellProperties)).GetNewOrExistingCell(e.Row, e.Col)
        props.CellText = fg(e.Row, e.Col).ToString()

        ' Fire event informing that the cell's caption was changed:
        RaiseEvent GridCellPropertiesChanged(Me, New EventArgDefinition.GridCellEventArgs(props))
    End Sub

    Private Sub fg_AfterResizeColumn(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fg.AfterResizeColumn
        ' The resized column is reported, then every selected column, so handlers may get the same
        ' column twice.
        AfterResizeColumn(e.Col)

        Dim selRange As CellRange = fg.Selection
        For idx As Integer = selRange.LeftCol To selRange.RightCol
            If selRange.RightCol = -1 Then
                Continue For
            End If
            AfterResizeColumn(idx)
        Next

    End Sub

    Private Sub AfterResizeColumn(ByVal colIndex As Integer)

        ' Get the properties (if there are any) for the column that was resized.
        Dim props As SingleColumnProperties = GetNewOrExistingColumnProperties(colIndex)
        props.ColumnWidth = New Nullable(Of Integer)(fg.Cols(colIndex).Width)

        ' Fire event informing that the column was resized:
        RaiseEvent GridColumnResized(Me, New EventArgDefinition.GridColumnEventArgs(props))
    End Sub

    Private Function GetNewOrExistingColumnProperties(ByVal colIndex As Integer) As SingleColumnProperties

        Dim props As SingleColumnProperties
        Try
            Dim columnExtendedPropertyManager As GridDef.Column.ExtendedPropertyManager = GetColumnExtendedPropertyManager()
            Dim columnProperties As ColumnPropertyManager = _
                columnExtendedPropertyManager.GetPropertyManager()

            ' Any failure here, including a data source that is not a DataSet, falls through to a
            ' new property set for the column.
            props = columnProperties.GetColumnProperties(colIndex)
        Catch ex As Exception
            ' It is just no column property manager in the datatable extended properties hashtable.  That is ok, 
            ' we may try a few different things to get it.
            props = New SingleColumnProperties(colIndex)
            ' The current visibility is copied only for an index inside the grid. Other indexes
            ' leave Visible unset.
            If colIndex >= 0 AndAlso colIndex < fg.Cols.Count Then
                ' If we get here, it was a visible property which was changed but has not been saved yet.
                props.Visible = New Nullable(Of Boolean)(fg.Cols(colIndex).Visible)
            End If
        End Try
        Return props

    End Function

    Private Sub fg_AfterResizeRow(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fg.AfterResizeRow
        AfterResizeRow(e.Row)

        Dim selRange As CellRange = fg.Selection
        For idx As Integer = selRange.TopRow To selRange.BottomRow
            ' With an empty selection, TopRow and BottomRow are both -1. The loop then runs once
            ' with -1, and this check skips it.
            If selRange.BottomRow = -1 Then
                Continue For
            End If
            AfterResizeRow(idx)
        Next
    End Sub

    Private Sub AfterResizeRow(ByVal rowIndex As Integer)

        Dim props As SingleRowProperties = GetNewOrExistingRowProperties(rowIndex)

        props.RowHeight = fg.Rows(rowIndex).Height

        ' Fire event informing that the row was resized:
        RaiseEvent GridRowResized(Me, New EventArgDefinition.GridRowEventArgs(props))

    End Sub

    Private Function GetNewOrExistingRowProperties(ByVal rowIndex As Integer) As SingleRowProperties

        Dim props As SingleRowProperties
        Try
            Dim rowExtendedPropertyManager As GridDef.Row.ExtendedPropertyManager = GetRowExtendedPropertyManager()
            Dim rowProperties As RowPropertyManager = rowExtendedPropertyManager.GetPropertyManager()

            ' Any failure falls back to a new property set that holds only the index.
            props = rowProperties.GetRowProperties(rowIndex)
        Catch ex As Exception
            ' It is just no row property manager in the datatable extended properties hashtable.  That is ok, 
            ' we may try a few different things to get it.
            props = New SingleRowProperties(rowIndex)
        End Try

        Return props

    End Function

    Private Sub fg_SelChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles fg.SelChange

        ' Fire the event with the selected row and column range.
        Dim gsea As New EventArgDefinition.GridSelectionEventArgs(Me.SelectedRowColumnRange)

        RaiseEvent GridSelectionChanged(Me, gsea)
    End Sub

    ''' <summary>
    ''' Border-manager changes go out through the same event that edits use, so the host handles
    ''' both in one place.
    ''' </summary>
    Private Sub m_borderManager_GridCellPropertiesChanged(ByVal sender As Object, ByVal e As EventArgDefinition.GridCellEventArgs) Handles m_borderManager.GridCellPropertiesChanged
        ' Should only happen when we call ctrl-click or the like and that changes the cell color (because it is selected).
        ' Now we fire an event which is expected and handled by the report def page.
        RaiseEvent GridCellPropertiesChanged(Me, e)
    End Sub

    Private Sub fg_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fg.MouseUp
        ' The event args carry the inner grid, so the host can work out which cell was under the
        ' mouse.
        RaiseEvent GridMouseUp(Me, New EventArgDefinition.GridMouseLocationEventArgs(e, Me.fg))
    End Sub

#End Region

End Class
End Namespace
