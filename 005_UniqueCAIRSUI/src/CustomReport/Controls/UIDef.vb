' Defines the event-argument types that report grid selections, rows, columns, cells and mouse
' positions, plus the logic that records cell border styles. GridLocationEventArgs and
' GridMouseLocationEventArgs read the grid's current mouse row and column. They wrap each one in a
' RowAttributes or ColumnAttributes object that keeps a reference to the grid, so IsExisting and
' IsFixed are computed against the grid's counts when they are read. CellBorderManager turns a
' GridRange and a CellBorder.Edge into per-cell edge updates stored through a CellPropertyManager,
' raising GridCellPropertiesChanged once for each cell it touches; it never touches the grid
' itself.
Imports Unique.CAIRS.Common

Namespace CustomReport.Controls
''' <summary>
''' Serves as a container that groups the nested event-argument and location-attribute types under
''' one name.
''' </summary>
Public Class EventArgDefinition
    Public Class GridSelectionEventArgs : Inherits EventArgs
        ''' <summary>
        ''' Stores the given range as is; Range only exposes it, so the range cannot be replaced
        ''' after construction.
        ''' </summary>
        Public Sub New(p_range As Def.UIConcepts.Grid.RowColumnRange)
            m_range = p_range
        End Sub
        Private m_range As Def.UIConcepts.Grid.RowColumnRange
        Public ReadOnly Property Range As Def.UIConcepts.Grid.RowColumnRange
            Get
                Return m_range
            End Get
        End Property
    End Class

    Public Class GridRowEventArgs : Inherits EventArgs
        ''' <summary>
        ''' Assigns through the private setter, so the row properties are fixed once the argument is
        ''' built; GridColumnEventArgs and GridCellEventArgs follow the same pattern.
        ''' </summary>
        Public Sub New(p_rowProperties As Def.UIConcepts.Grid.Row.SingleRowProperties)
            RowProperties = p_rowProperties
        End Sub
        Private m_props As Def.UIConcepts.Grid.Row.SingleRowProperties
        Public Property RowProperties As Def.UIConcepts.Grid.Row.SingleRowProperties
            Get
                Return m_props
            End Get
            Private Set(value As Def.UIConcepts.Grid.Row.SingleRowProperties)
                m_props = value
            End Set
        End Property
    End Class

    Public Class GridColumnEventArgs : Inherits EventArgs
        Public Sub New(p_columnProperties As Def.UIConcepts.Grid.Column.SingleColumnProperties)
            ColumnProperties = p_columnProperties
        End Sub
        Private m_props As Def.UIConcepts.Grid.Column.SingleColumnProperties
        Public Property ColumnProperties As Def.UIConcepts.Grid.Column.SingleColumnProperties
            Get
                Return m_props
            End Get
            Private Set(value As Def.UIConcepts.Grid.Column.SingleColumnProperties)
                m_props = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Carried by CellBorderManager.GridCellPropertiesChanged for each cell whose border edge was
    ''' written.
    ''' </summary>
    Public Class GridCellEventArgs
        Public Sub New(p_cellProps As Def.UIConcepts.Grid.Cell.SingleCellProperties)
            CellProperties = p_cellProps
        End Sub
        Private m_cellProps As Def.UIConcepts.Grid.Cell.SingleCellProperties

        Public Property CellProperties As Def.UIConcepts.Grid.Cell.SingleCellProperties
            Get
                Return m_cellProps
            End Get
            Private Set(value As Def.UIConcepts.Grid.Cell.SingleCellProperties)
                m_cellProps = value
            End Set
        End Property
    End Class

    Public Class GridLocationEventArgs : Inherits EventArgs
        ''' <summary>
        ''' Both attributes are built from the grid's MouseRow and MouseCol at the moment of
        ''' construction, so the arguments describe where the mouse is when the event is created,
        ''' and an index outside the grid is reported by IsExisting as False.
        ''' </summary>
        Friend Sub New(fg As C1.Win.C1FlexGrid.C1FlexGrid, rowIndex As Integer, colIndex As Integer)
            Me.RowAttributes = New EventArgDefinition.RowAttributes(fg.MouseRow, fg)
            Me.ColumnAttributes = New EventArgDefinition.ColumnAttributes(fg.MouseCol, fg)
        End Sub


        Private m_rowAttributes As EventArgDefinition.RowAttributes

        ''' <summary>Returns the information about the row where the left mouse button was pressed</summary>
        Public Property RowAttributes As EventArgDefinition.RowAttributes
            Get
                Return Me.m_rowAttributes
            End Get
            Private Set(value As EventArgDefinition.RowAttributes)
                Me.m_rowAttributes = value
            End Set
        End Property

        Private m_colAttributes As EventArgDefinition.ColumnAttributes
        ''' <summary>Returns the information about the column where the left mouse button was pressed</summary>
        Public Property ColumnAttributes As EventArgDefinition.ColumnAttributes
            Get
                Return Me.m_colAttributes
            End Get
            Private Set(value As EventArgDefinition.ColumnAttributes)
                Me.m_colAttributes = value
            End Set
        End Property
    End Class

    Public Class GridMouseLocationEventArgs : Inherits EventArgDefinition.GridLocationEventArgs
        ''' <summary>
        ''' Passes the grid's mouse row and column to the base and keeps only the button from the
        ''' mouse event, so Button may hold any MouseButtons value.
        ''' </summary>
        Friend Sub New(e As MouseEventArgs, fg As C1.Win.C1FlexGrid.C1FlexGrid)
            MyBase.New(fg, fg.MouseRow, fg.MouseCol)
            Me.Button = e.Button
        End Sub

        Private m_button As MouseButtons
        ''' <summary>
        ''' Returns which button was pressed. It could be the right or left button!
        ''' </summary>
        Public Property Button As MouseButtons
            Get
                Return Me.m_button
            End Get
            Private Set(value As MouseButtons)
                Me.m_button = value
            End Set
        End Property

    End Class

    ''' <summary>Only for restrictions (cannot be instantiated)</summary>
    Public MustInherit Class GridLocationAttributes
        ''' <summary>
        ''' Keeps a reference to the grid rather than a copy of its counts, so IsExisting and
        ''' IsFixed reflect the grid as it is when they are read, not when the attributes were
        ''' created.
        ''' </summary>
        Friend Sub New(index As Integer, fg As C1.Win.C1FlexGrid.C1FlexGrid)
            Me.m_fg = fg
            Me.m_index = index
        End Sub
        Public ReadOnly Property Index As Integer
            Get
                Return Me.m_index
            End Get
        End Property

        Protected Friend m_fg As C1.Win.C1FlexGrid.C1FlexGrid
        Protected m_index As Integer

        ''' <summary>
        ''' True only for an index that exists and lies within the grid's fixed rows or columns.
        ''' </summary>
        Public MustOverride ReadOnly Property IsFixed As Boolean


        ''' <summary>If row index is valid, then true. If the left mouse button was pressed outside the grid there is an invalid index.</summary>
        Public MustOverride ReadOnly Property IsExisting As Boolean
    End Class

    Public Class RowAttributes : Inherits EventArgDefinition.GridLocationAttributes
        Friend Sub New(index As Integer, fg As C1.Win.C1FlexGrid.C1FlexGrid)
            MyBase.New(index, fg)
        End Sub
        ''' <summary>
        ''' Valid indices run from 0 to Rows.Count - 1; for example, with 10 rows, 9 is existing and
        ''' 10 or -1 is not.
        ''' </summary>
        Public Overrides ReadOnly Property IsExisting As Boolean
            Get
                Return Me.Index >= 0 AndAlso Me.Index < Me.m_fg.Rows.Count
            End Get
        End Property
        ''' <summary>
        ''' The fixed test alone would accept negative indices, so IsExisting is also required: with
        ''' Rows.Fixed = 1, index 0 gives True while -1 gives False even though -1 &lt; 1.
        ''' </summary>
        Public Overrides ReadOnly Property IsFixed As Boolean
            Get
                Return Me.Index < Me.m_fg.Rows.Fixed AndAlso Me.IsExisting
            End Get
        End Property
    End Class

    Public Class ColumnAttributes : Inherits EventArgDefinition.GridLocationAttributes
        Friend Sub New(index As Integer, fg As C1.Win.C1FlexGrid.C1FlexGrid)
            MyBase.New(index, fg)
        End Sub
        ''' <summary>
        ''' Same rule as for rows, checked against Cols.Count.
        ''' </summary>
        Public Overrides ReadOnly Property IsExisting As Boolean
            Get
                Return Me.Index >= 0 AndAlso Me.Index < Me.m_fg.Cols.Count
            End Get
        End Property

        ''' <summary>
        ''' Same as RowAttributes.IsFixed but against Cols.Fixed; a negative column index is never
        ''' fixed.
        ''' </summary>
        Public Overrides ReadOnly Property IsFixed As Boolean
            Get
                Return Me.Index < Me.m_fg.Cols.Fixed AndAlso Me.IsExisting
            End Get
        End Property
    End Class
End Class

''' <summary>
''' Records border styles for ranges of cells in the CellPropertyManager and announces each changed
''' cell through GridCellPropertiesChanged.
''' </summary>
Friend Class CellBorderManager
    Public Sub New(p_cellPropertyManager As Def.UIConcepts.Grid.Cell.CellPropertyManager)
        CellPropertyManager = p_cellPropertyManager
    End Sub
    Private m_cellPropertyManager As Def.UIConcepts.Grid.Cell.CellPropertyManager
    ''' <summary>
    ''' Can be replaced or left as Nothing; TryGetCellProperties tolerates Nothing, but setting any
    ''' style other than None then fails when GetCellProperties dereferences it.
    ''' </summary>
    Friend Property CellPropertyManager As Def.UIConcepts.Grid.Cell.CellPropertyManager
        Get
            Return m_cellPropertyManager
        End Get
        Set(value As Def.UIConcepts.Grid.Cell.CellPropertyManager)
            m_cellPropertyManager = value
        End Set
    End Property
    ''' <summary>
    ''' Every border is stored as a right or bottom edge, so left and top borders are written on the
    ''' neighbouring column or row. Only the single flags and All are handled; a combined value such
    ''' as Left Or Top (5) falls to Case Else and changes nothing. For All on a range of 3 rows by 2
    ''' columns, 3 + 3 + 2 + 2 = 10 cells are updated and 10 events raised.
    ''' </summary>
    Friend Sub SetBorderByRange(range As GridRange, p_edge As CellBorder.Edge, p_style As Def.UIConcepts.Grid.Border.Style)
        Select Case p_edge
            Case CellBorder.Edge.Left
                SetBorder_DoLeft(range, p_style)
            Case CellBorder.Edge.Right
                SetBorder_DoRight(range, p_style)
            Case CellBorder.Edge.Top
                SetBorder_DoTop(range, p_style)
            Case CellBorder.Edge.Bottom
                SetBorder_DoBottom(range, p_style)
            Case CellBorder.Edge.All
                SetBorder_DoLeft(range, p_style)
                SetBorder_DoRight(range, p_style)
                SetBorder_DoTop(range, p_style)
                SetBorder_DoBottom(range, p_style)
            Case Else

        End Select
    End Sub
    Private Sub SetBorder_DoLeft(range As GridRange, p_style As Def.UIConcepts.Grid.Border.Style)
        ' A left border on columns 3 to 5 becomes the right edge of column 2 in each row of the
        ' range; for LeftCol 0 the column is -1, which is passed on unchanged.
        Dim p_col As Integer = range.LeftCol - 1
        SetRightBorderRange(p_col, range, p_style)
    End Sub
    Private Sub SetBorder_DoRight(range As GridRange, p_style As Def.UIConcepts.Grid.Border.Style)
        ' The right border is the right edge of the range's last column itself.
        Dim p_col As Integer = range.RightCol
        SetRightBorderRange(p_col, range, p_style)
    End Sub
    Private Sub SetBorder_DoTop(range As GridRange, p_style As Def.UIConcepts.Grid.Border.Style)
        ' A top border is the bottom edge of the row above the range, e.g. TopRow 4 writes row 3;
        ' TopRow 0 yields row -1, passed on unchanged.
        Dim p_row As Integer = range.TopRow - 1

        SetBottomBorderRange(p_row, range, p_style)
    End Sub
    Private Sub SetBorder_DoBottom(range As GridRange, p_style As Def.UIConcepts.Grid.Border.Style)
        Dim p_row As Integer = range.BottomRow
        SetBottomBorderRange(p_row, range, p_style)
    End Sub
    ''' <summary>
    ''' NOTICE: This only sets our data, it does not update the grid at all. The text and the 
    ''' fore/back color properties of the grid cell MUST BE DONE EXTERNALLY by another process!
    ''' </summary>
    Private Sub SetRightBorderRange(col As Integer, range As GridRange, p_style As Def.UIConcepts.Grid.Border.Style)

        ' Walks every row of the range, inclusive at both ends, at the one given column; if TopRow
        ' exceeds BottomRow the loop runs zero times.
        Dim row As Integer
        For row = range.TopRow To range.BottomRow
            SetSingleRightBorder(row, col, p_style)
        Next

    End Sub
    Private Sub SetSingleRightBorder(row As Integer, col As Integer, p_style As Def.UIConcepts.Grid.Border.Style)

        Dim p_cell As Def.UIConcepts.Grid.Cell.SingleCellProperties = Nothing
        ' Clearing a border only looks up an existing cell, so None never creates an empty cell
        ' record, and a cell with no record is skipped without raising an event; any other style
        ' creates the cell if needed.
        If p_style = Def.UIConcepts.Grid.Border.Style.None Then
            If Me.TryGetCellProperties(row, col, p_cell) = False Then
                Return
            End If
        Else
            p_cell = Me.GetCellProperties(row, col)
        End If
        SetBorderEdge(p_cell.RightEdge, p_style)
        ' Raised after the edge is updated so handlers see the new style.
        RaiseEvent GridCellPropertiesChanged(Me, New EventArgDefinition.GridCellEventArgs(p_cell))

    End Sub
    Private Sub SetBottomBorderRange(row As Integer, range As GridRange, p_style As Def.UIConcepts.Grid.Border.Style)

        ' Walks every column of the range at the one given row, the bottom-border counterpart of
        ' SetRightBorderRange.
        Dim col As Integer
        For col = range.LeftCol To range.RightCol
            SetSingleBottomBorder(row, col, p_style)
        Next
    End Sub
    Private Sub SetSingleBottomBorder(row As Integer, col As Integer, p_style As Def.UIConcepts.Grid.Border.Style)

        Dim p_cell As Def.UIConcepts.Grid.Cell.SingleCellProperties = Nothing
        ' Same lookup rule as SetSingleRightBorder: None never creates a cell.
        If p_style = Def.UIConcepts.Grid.Border.Style.None Then
            If Me.TryGetCellProperties(row, col, p_cell) = False Then
                Return
            End If
        Else
            p_cell = Me.GetCellProperties(row, col)
        End If
        SetBorderEdge(p_cell.BottomEdge, p_style)
        RaiseEvent GridCellPropertiesChanged(Me, New EventArgDefinition.GridCellEventArgs(p_cell))

    End Sub
    ''' <summary>
    ''' Both right and bottom updates go through here, so every edge change applies the same style
    ''' and colour rule.
    ''' </summary>
    Private Sub SetBorderEdge(thisEdge As Def.UIConcepts.Grid.Cell.CellEdge, p_style As Def.UIConcepts.Grid.Border.Style)
        thisEdge.BorderStyle = p_style
        thisEdge.Color = Drawing.Color.Black  ' Border color is currently always black.
    End Sub


    ''' <summary>
    ''' Returns False instead of failing when no manager is set; otherwise the result and returnCell
    ''' come from TryGetCell.
    ''' </summary>
    Friend Function TryGetCellProperties(row As Integer, col As Integer, ByRef returnCell As Def.UIConcepts.Grid.Cell.SingleCellProperties) As Boolean
        If Me.CellPropertyManager Is Nothing Then
            Return False
        End If
        Return CellPropertyManager.TryGetCell(row, col, returnCell)
    End Function


    ''' <summary>
    ''' Raised once for each cell whose edge was written, including None on an existing cell, so a
    ''' range operation raises one event per cell, not one per call.
    ''' </summary>
    Public Event GridCellPropertiesChanged(sender As Object, e As EventArgDefinition.GridCellEventArgs)


    Private Function GetCellProperties(row As Integer, col As Integer) As Def.UIConcepts.Grid.Cell.SingleCellProperties
        ' Returns the existing cell or one newly created by the manager, so non-None styles always
        ' have a cell to write to; requires CellPropertyManager to be set.
        Dim p_cell As Def.UIConcepts.Grid.Cell.SingleCellProperties = CellPropertyManager.GetNewOrExistingCell(row, col)
        Return p_cell
    End Function


End Class

Public Class GridRange : Inherits Def.UIConcepts.Grid.RowColumnRange
    ''' <summary>
    ''' Creates a GridRange and copies the four bounds of the C1FlexGrid cell range into it.
    ''' </summary>
    Friend Shared Function InitRange(_cellRange As C1.Win.C1FlexGrid.CellRange) As GridRange
        Dim p_GridRange As New GridRange

        p_GridRange.Initialize(_cellRange)
        Return p_GridRange
    End Function

    ''' <summary>
    ''' Copies bounds as given without reordering them, so a range whose top is below its bottom
    ''' keeps that order and the border loops then run zero times.
    ''' </summary>
    Friend Sub Initialize(_cellRange As C1.Win.C1FlexGrid.CellRange)
        TopRow = _cellRange.TopRow
        LeftCol = _cellRange.LeftCol
        BottomRow = _cellRange.BottomRow
        RightCol = _cellRange.RightCol
    End Sub
End Class
End Namespace
Namespace CustomReport.Controls
Public Class CellBorder
    ''' <summary>
    ''' Each single edge has its own bit and All is their union, 15; CellBorderManager only acts on
    ''' the single values and All.
    ''' </summary>
    Public Enum Edge As Byte
        Left = 1
        Right = 2
        Top = 4
        Bottom = 8
        All = Left Or Right Or Top Or Bottom
    End Enum
End Class
End Namespace
