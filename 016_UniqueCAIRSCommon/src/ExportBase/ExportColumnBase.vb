' Lays out grid columns for PDF tables. ExportListProperties carries a running width while columns
' are collected, and a column is flagged to begin a new visual line once the sum passes the data
' width. ExportColumnBase then writes each caption or value into a table cell. When a column is
' flagged, it first opens a new row holding a narrow padding cell. The current row, padding cell
' and padding border are passed by reference through every column's call, so later columns follow
' the new row, and the padding cells of one wrapped record get connected borders.
Imports Infragistics.Documents.Report
Imports Infragistics.Documents.Report.Section
Imports Infragistics.Documents.Report.Table
Imports Infragistics.Documents.Report.Text
Imports Infragistics.Win.UltraWinGrid
Imports Unique.Utilities

Namespace ExportBase

    ''' <summary>
    ''' Running totals for DoPDFExport_AddExportColumn. With a data width of 100 and columns of 40,
    ''' 40 and 30, the sum reaches 110 on the third column, which is then flagged BeginNewRow, and
    ''' PercentWidth restarts at 30.
    ''' </summary>
    Public Class ExportListProperties
        Public PercentWidth As Single
        Public LastPercentWidth As Single
        Public PreviousColumn As ExportColumnBase
    End Class

    Partial Public MustInherit Class ExportColumnBase
        Inherits Base
        Public Const RowWidthMax As Integer = 1200

#Region "Export To PDF"


        ''' <summary>
        ''' Its Value feeds the running percent total and sizes the PDF cell.
        ''' </summary>
        Public Width As RelativeWidth

        Public AbsoluteWidth As Integer

        ''' <summary>
        ''' Set when this column overflows the line; AddTextToCell then wraps before writing the
        ''' cell.
        ''' </summary>
        Public BeginNewRow As Boolean
        Public Caption As String
        Public Format As String
        Public IsCurrency As Boolean

        Public Sub AddTextToCell(ByVal textToAdd As String, ByRef row As ITableRow, table As ITable, ByVal thisCellBorder As Borders, _
                                 stdBorders As PDFStandardBorders, ByRef nextPaddingBorder As Borders, _
                                 ByRef paddingCell As ITableCell, ByVal textStyle As Style)

            AddTextToCell(textToAdd, row, table, thisCellBorder, stdBorders, nextPaddingBorder, paddingCell, textStyle, Nothing)
        End Sub
        Public Sub AddTextToCell(ByVal textToAdd As String, ByRef row As ITableRow, table As ITable, ByVal thisCellBorder As Borders, _
                         stdBorders As PDFStandardBorders, ByRef nextPaddingBorder As Borders, _
                         ByRef paddingCell As ITableCell, ByVal textStyle As Style, ByVal p_alignment As Alignment?)

            AddTextToCell(textToAdd, row, table, thisCellBorder, stdBorders, nextPaddingBorder, paddingCell, textStyle, Nothing, p_alignment)

        End Sub

        ''' <summary>
        ''' Because row is ByRef, the caller's row variable follows any new row, so the remaining
        ''' columns of the loop land on it.
        ''' </summary>
        Public Sub AddTextToCell(ByVal textToAdd As String, ByRef row As ITableRow, table As ITable, ByVal thisCellBorder As Borders, _
                         stdBorders As PDFStandardBorders, ByRef nextPaddingBorder As Borders, _
                         ByRef paddingCell As ITableCell, ByVal textStyle As Style, ByVal cellBackground As Background, ByVal p_alignment As Alignment?)
            If BeginNewRow Then
                thisCellBorder = stdBorders.BorderCell
                ' Holds the finished line on the same page as its continuation, so a wrapped
                ' record is not split across pages.
                row.KeepWithNext = True
                row = table.AddRow()
                ' Added before the data cell, so the padding cell is leftmost on the wrapped line.
                ManagePaddingCell(paddingCell, nextPaddingBorder, stdBorders, row)
            End If

            Dim tblCell As ITableCell = AddCellToPDF(row.AddCell(), Me.Width, thisCellBorder)

            If cellBackground IsNot Nothing Then
                tblCell.Background = cellBackground
            End If

            Dim tblText As IText = AddTextToPDF(tblCell.AddText(), textToAdd, textStyle, p_alignment)
        End Sub

        ''' <summary>
        ''' Sets up a cell to keep columns on each line from being too skewed
        ''' </summary>
        ''' <param name="paddingCell"></param>
        ''' <param name="nextPaddingBorder"></param>
        ''' <param name="stdBorders"></param>
        ''' <param name="row"></param>
        ''' <remarks></remarks>
        Protected Sub ManagePaddingCell(ByRef paddingCell As ITableCell, ByRef nextPaddingBorder As Borders, stdBorders As PDFStandardBorders, ByVal row As ITableRow)
            ' Border checks use Is, so they match only the exact instances held by stdBorders. On
            ' the first wrap the new padding cell keeps the incoming border, for example
            ' BorderFullPaddingCell. On the next wrap the earlier cell becomes Upper and the new
            ' one Lower. On later wraps the earlier cell becomes Middle, giving an Upper, Middle,
            ' Lower bracket.
            If paddingCell IsNot Nothing Then
                If nextPaddingBorder Is stdBorders.BorderFullPaddingCell Then
                    paddingCell.Borders = stdBorders.BorderUpperPaddingCell
                Else
                    paddingCell.Borders = stdBorders.BorderMiddlePaddingCell
                End If
                nextPaddingBorder = stdBorders.BorderLowerPaddingCell
            End If
            paddingCell = Me.AddCellToPDF(row.AddCell(), New FixedWidth(20), nextPaddingBorder)

        End Sub

#End Region

#Region "BaseClass"

        ''' <summary>
        ''' Used to set/retrieve the export index of this column.  The dev will allow
        ''' the programmer to use the dataIndex (the index of the column in the grid) or
        ''' they can fill this in with a row count that contains all active columns.  In
        ''' this fassion, the counts are consecutive, creating for proper export in
        ''' excel as well as PDF reports.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ExportIndex() As Integer
            Get
                ' Until the setter runs, the index falls back to DataIndex; Excel width lists use
                ' this value plus one as the column number.
                If m_exportIndex Is Nothing Then
                    Return DataIndex
                Else
                    Return m_exportIndex.Value
                End If
            End Get
            Set(ByVal Value As Integer)
                m_exportIndex = Value
            End Set
        End Property
        Dim m_exportIndex As Nullable(Of Integer)
        Public MustOverride ReadOnly Property DataIndex() As Integer

        ''' <summary>
        ''' Identity by default; subclasses can map raw values to display text.
        ''' </summary>
        Public Overridable Function TranslateValue(ByVal rawValue As String) As String
            Return rawValue
        End Function

#End Region

#Region "Constructors"

        Protected Sub New()
        End Sub

#End Region
    End Class

End Namespace
