' Indexes the template's cell records by grid position and by row/column GUID pair, and creates
' new cell records for a position. The constructor resolves each stored cell's row and column
' GUIDs through the supplied row and column lookups to find its indexes, then registers the cell
' twice in the base manager. NewCell works the other way, turning indexes into GUIDs, so both
' lookups must already hold the rows and columns a caller asks for.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Def.UIConcepts.Grid.Cell
Imports Unique.CAIRS.Common.Helpers.Table.CustomReport

Namespace CustomReport.Base.Data
Public Class CellLookupManager
    Inherits BaseCellPropertyManagerWithGuid(Of Int16, Cell.FieldValueClass)
    Private m_helpCell As Cell
    Private m_rowLookup As RowLookupManager
    Private m_colLookup As ColumnLookupManager
    Private m_rawData As Raw

    Public Sub New(p_rawData As Raw, p_rowLookup As RowLookupManager, p_colLookup As ColumnLookupManager)
        ' The lookups must be assigned before IndexCells runs, since it reads them for every cell.
        m_rowLookup = p_rowLookup
        m_colLookup = p_colLookup

        RawData = p_rawData
        m_helpCell = New Cell(RawData.DtCell)

        IndexCells()
    End Sub
    Private Sub IndexCells()
        For Each dr As DataRow In m_helpCell.Table.Rows
            If dr.RowState = DataRowState.Deleted Then Continue For ' do not look at deleted rows again
            Dim cellInfo As Cell.FieldValueClass = m_helpCell.GetRowValues(dr)

            ' Uses the Guid default properties of the lookups. A cell whose row or column GUID is
            ' not in them, such as one pointing at a row the lookup skipped as deleted, is left
            ' out of the index rather than failing.
            If m_rowLookup(cellInfo.RowGUID) AndAlso m_colLookup(cellInfo.ColumnGUID) Then
                Dim rowIndex As Short = m_rowLookup.RowValue(cellInfo.RowGUID).RowIndex
                Dim colIndex As Short = m_colLookup.ColumnValue(cellInfo.ColumnGUID).ColumnIndex
                IndexCells_DoCell(cellInfo, rowIndex, colIndex)
            End If
        Next
    End Sub
    Private Sub IndexCells_DoCell(values As Cell.FieldValueClass, rowIndex As Short, colIndex As Short)
        'Does base indexing for cell when it is an existing cell
        MyBase.AddCell(rowIndex, colIndex, values)
        IndexCells_DoCell_ByGUID(values)
    End Sub
    Private Sub IndexCells_DoCell_ByGUID(values As Cell.FieldValueClass)
        'Does base indexing for cell when it is an existing cell - does guid
        MyBase.AddCell(values.RowGUID, values.ColumnGUID, values)
    End Sub
    Private Property RawData As Raw
        Get
            Return m_rawData
        End Get
        Set(value As Raw)
            m_rawData = value
        End Set
    End Property
    Default Public ReadOnly Property GridLocationExists(rowIndex As Int16, colIndex As Int16) As Boolean
        Get
            ' Checks only that the row and column indexes exist in the lookups, not that a cell
            ' record is stored at that position.
            If Not m_rowLookup(rowIndex) Then Return False
            If Not m_colLookup(colIndex) Then Return False
            Return True
        End Get
    End Property
    Public Sub AddNewCell(values As Cell.FieldValueClass)
        m_helpCell.Table.Rows.Add(values.DataRow)
    End Sub
    Overrides Function NewCell(rowIndex As Int16, colIndex As Int16) As Cell.FieldValueClass
        'called when creating a new cell
        m_helpCell.NewRow()
        Dim hVals As Cell.FieldValueClass = m_helpCell.GetRowValues(m_helpCell.CurrentRow)
        hVals.GUID = Guid.NewGuid
        ' RowValue and ColumnValue throw KeyNotFoundException when the index is not in the lookup,
        ' so callers should check GridLocationExists first.
        hVals.RowGUID = m_rowLookup.RowValue(rowIndex).GUID
        hVals.ColumnGUID = m_colLookup.ColumnValue(colIndex).GUID
        hVals.CustomReportTemplateGUID = RawData.CustomReportTemplateGUID
        hVals.FontBold = False
        hVals.FontItalic = False
        hVals.FontUnderline = False
        hVals.WrapText = False

        Return hVals
    End Function
End Class
End Namespace
