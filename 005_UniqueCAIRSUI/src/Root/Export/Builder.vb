' Describes how each report grid column is produced, and builds report grids from a data reader
' with the Infragistics document report API. A column manager carries a reader ordinal, a heading
' caption derived from the field name unless one is set, an alignment, a relative width, and a
' FormatValue hook that subclasses override for dates, times and currency. GridBuilder receives
' the column list, reader, master band, text style and options through properties. BuildGrid then
' adds a sub-band whose repeating header holds a caption grid and whose body holds one grid row
' per reader record; InitGrid builds both grids, so their columns match. AddCustomTotalRow writes
' into the grid left by the last BuildGrid, so it must follow it.
Imports I_INFB = Infragistics.Documents.Report.Band
Imports I_INFG = Infragistics.Documents.Report.Grid
Imports I_INFT = Infragistics.Documents.Report.Text

Namespace Root.Export
    Partial Public MustInherit Class Builder

        ''' <summary>
        ''' Contract the builder relies on for each column. DataIndex is the reader ordinal read for
        ''' every row, HeadingCaption fills the header cell, Alignment decides whether text is right
        ''' aligned, RelativeWidth sizes the column against the others, and FormatValue yields the
        ''' object whose ToString is written.
        ''' </summary>
        Public Interface IGridColumnManager
            Property FieldName() As String
            Property HeadingCaption() As String
            Property DataIndex() As Integer
            Property Alignment() As Infragistics.Documents.Report.Alignment

            Function FormatValue(ByVal value As Object, Optional ByVal allow4digits As Boolean = False) As Object
            Property RelativeWidth() As Single
        End Interface


        ''' <summary>
        ''' Base column manager whose FormatValue returns the reader value unchanged; a DBNull value
        ''' therefore prints as an empty string.
        ''' </summary>
        Public Class GridColumnManager
            Implements IGridColumnManager

            Private m_alignment As Infragistics.Documents.Report.Alignment
            Private m_dataIndex As Integer
            Private m_fieldName, m_headingCaption As String
            Private m_relativeWidth As Single


            ''' <summary>
            ''' Assigns through the FieldName property so its caption rule runs; no caption exists
            ''' yet, so nothing is cleared. Every column starts at relative width 25, so columns
            ''' left at the default share the grid equally, and a column set to 50 beside one at 25
            ''' takes two thirds of the width.
            ''' </summary>
            Public Sub New(ByVal p_fieldName As String)
                FieldName = p_fieldName
                m_relativeWidth = 25.0
            End Sub

            Public Property Alignment() As Infragistics.Documents.Report.Alignment Implements IGridColumnManager.Alignment
                Get
                    Return m_alignment
                End Get
                Set(ByVal value As Infragistics.Documents.Report.Alignment)
                    m_alignment = value
                End Set
            End Property

            Public Property DataIndex() As Integer Implements IGridColumnManager.DataIndex
                Get
                    Return m_dataIndex
                End Get
                Set(ByVal value As Integer)
                    m_dataIndex = value
                End Set
            End Property

            Public Property FieldName() As String Implements IGridColumnManager.FieldName
                Get
                    Return m_fieldName
                End Get
                Set(ByVal value As String)
                    'If Name Changed, reset Caption
                    If m_headingCaption <> String.Empty AndAlso m_headingCaption = FormatFieldNameForDisplay() Then m_headingCaption = String.Empty

                    ' The check above runs before the new name is stored because
                    ' FormatFieldNameForDisplay reads m_fieldName. A caption equal to the text
                    ' derived from the old name is cleared so that the getter derives it again
                    ' from the new name; a caption set by hand that differs from that text is
                    ' kept.
                    m_fieldName = value
                End Set
            End Property

            Private Function FormatFieldNameForDisplay() As String
                Return Utilities.StringManip.RemoveUnderscoresFromText(m_fieldName)
            End Function

            Public Property HeadingCaption() As String Implements IGridColumnManager.HeadingCaption
                Get
                    ' Derives the caption on first read and caches it. In Visual Basic a Nothing
                    ' string compares equal to String.Empty, so an unset caption and one set to ""
                    ' both fall back to the field name with underscores removed.
                    If m_headingCaption = String.Empty Then m_headingCaption = FormatFieldNameForDisplay()
                    Return m_headingCaption
                End Get
                Set(ByVal value As String)
                    m_headingCaption = value
                End Set
            End Property

            Public Overridable Function FormatValue(ByVal value As Object, Optional ByVal allow4digits As Boolean = False) As Object Implements IGridColumnManager.FormatValue
                Return value
            End Function

            Public Property RelativeWidth() As Single Implements IGridColumnManager.RelativeWidth
                Get
                    Return m_relativeWidth
                End Get
                Set(ByVal value As Single)
                    m_relativeWidth = value
                End Set
            End Property
        End Class

        Public Class DateGridColumnManager
            Inherits GridColumnManager

            Public Sub New(ByVal p_fieldName As String)
                MyBase.New(p_fieldName)
            End Sub

            ''' <summary>
            ''' Expects a boxed Date, because DirectCast throws for any other value, DBNull
            ''' included. The text follows the current culture's short date pattern.
            ''' </summary>
            Public Overrides Function FormatValue(ByVal value As Object, Optional ByVal allow4Digits As Boolean = False) As Object
                Return DirectCast(value, Date).ToShortDateString
            End Function
        End Class

        Public Class TimeGridColumnManager
            Inherits GridColumnManager

            Public Sub New(ByVal p_fieldName As String)
                MyBase.New(p_fieldName)
            End Sub

            Public Overrides Function FormatValue(ByVal value As Object, Optional ByVal allow4Digits As Boolean = False) As Object
                ' Same rule as the date column, using the current culture's short time pattern.
                Return DirectCast(value, Date).ToShortTimeString
            End Function
        End Class

        Public Class CurrencyGridColumnManager
            Inherits GridColumnManager

            ''' <summary>
            ''' Currency columns are right aligned from construction; the symbol is kept for
            ''' FormatValue.
            ''' </summary>
            Public Sub New(ByVal p_fieldName As String, ByVal p_currencySymbol As String)
                MyBase.New(p_fieldName)
                Me.Alignment = Infragistics.Documents.Report.Alignment.Right
                CurrencySymbol = p_currencySymbol
            End Sub

            Private Property CurrencySymbol As String
            Public Overrides Function FormatValue(ByVal value As Object, Optional ByVal allow4Digits As Boolean = False) As Object
                ' Converts the value with TryDecimal and formats it with the pattern that
                ' decimalDigitOpt picks from the symbol and the allow4Digits flag; a value
                ' TryDecimal cannot convert is written as an empty string.
                Dim tryNum As Nullable(Of Decimal) = Utilities.ConvHelper.TryDecimal(value)
                If tryNum.HasValue Then
                    Return Format(tryNum, Utilities.UCConstants.Currency.decimalDigitOpt(CurrencySymbol, allow4Digits))
                Else
                    Return String.Empty
                End If
            End Function
        End Class


        Public Class GridBuilder
            Implements IGridBuilder

            Private m_LstColumns As List(Of IGridColumnManager)
            ''' <summary>
            ''' BuildGrid reads it forward to its end, so a second build from the same reader adds
            ''' no data rows.
            ''' </summary>
            Private m_reader As System.Data.Common.DbDataReader
            Private m_MasterBand As Infragistics.Documents.Report.Band.IBand
            Private m_TextStyle As Infragistics.Documents.Report.Text.Style
            Private m_AdditionalHeaderText As String
            Private m_Allow4Digits As Boolean

            ''' <summary>
            ''' Grid holding the data rows of the last BuildGrid; AddBlankRow and therefore
            ''' AddCustomTotalRow write into it, so it is Nothing until BuildGrid runs.
            ''' </summary>
            Private m_currentGrid As I_INFG.IGrid

            Public Property LstColumns() As List(Of IGridColumnManager) Implements IGridBuilder.LstColumns
                Get
                    Return m_LstColumns
                End Get
                Set(ByVal value As List(Of IGridColumnManager))
                    m_LstColumns = value
                End Set
            End Property

            Public Property Reader() As System.Data.Common.DbDataReader Implements IGridBuilder.Reader
                Get
                    Return m_reader
                End Get
                Set(ByVal value As System.Data.Common.DbDataReader)
                    m_reader = value
                End Set
            End Property

            Public Property MasterBand() As Infragistics.Documents.Report.Band.IBand Implements IGridBuilder.MasterBand
                Get
                    Return m_MasterBand
                End Get
                Set(ByVal value As Infragistics.Documents.Report.Band.IBand)
                    m_MasterBand = value
                End Set
            End Property

            Public Property TextStyle() As Infragistics.Documents.Report.Text.Style Implements IGridBuilder.TextStyle
                Get
                    Return m_TextStyle
                End Get
                Set(ByVal value As Infragistics.Documents.Report.Text.Style)
                    m_TextStyle = value
                End Set
            End Property

            Public Property AdditionalHeaderText() As String Implements IGridBuilder.AdditionalHeaderText
                Get
                    Return m_AdditionalHeaderText
                End Get
                Set(ByVal value As String)
                    m_AdditionalHeaderText = value
                End Set
            End Property

            Public Property Allow4Digits() As Boolean Implements IGridBuilder.Allow4Digits
                Get
                    Return m_Allow4Digits
                End Get
                Set(ByVal value As Boolean)
                    m_Allow4Digits = value
                End Set
            End Property

            Public ReadOnly Property CurrentGrid() As I_INFG.IGrid Implements IGridBuilder.CurrentGrid
                Get
                    Return m_currentGrid
                End Get
            End Property

            Public Sub BuildGrid() Implements IGridBuilder.BuildGrid
                BuildGrid(False)
            End Sub

            ''' <summary>
            ''' Each call adds a new sub-band under MasterBand, so repeated calls stack sections.
            ''' HasRows is read before the loop, so the blank-row decision does not depend on the
            ''' reader's position. With addBlankRowIfNoData True and an empty reader, the grid gets
            ''' one row holding a single space cell, so the section still shows a body under its
            ''' header.
            ''' </summary>
            Public Sub BuildGrid(ByVal addBlankRowIfNoData As Boolean) Implements IGridBuilder.BuildGrid
                Dim subBand As I_INFB.IBand = MasterBand.AddBand()

                Call InitHeader(subBand)

                m_currentGrid = InitGrid(subBand.AddGrid)

                Dim hasRows As Boolean = Reader.HasRows

                While Reader.Read
                    AddRow()
                End While

                If addBlankRowIfNoData AndAlso (Not hasRows) Then

                    AddBlankRow.AddCell.AddText.AddContent(" "c, TextStyle)

                End If

            End Sub

            ''' <summary>
            ''' Adds one cell per column in LstColumns order. Values are read by the ordinal
            ''' DataIndex, not by FieldName, so DataIndex must match the reader's column positions.
            ''' ToString is called on FormatValue's result, which therefore must not be Nothing.
            ''' </summary>
            Private Sub AddRow()
                Dim currentRow As I_INFG.IGridRow
                currentRow = AddBlankRow()
                For Each column As IGridColumnManager In LstColumns
                    Dim cell As I_INFG.IGridCell = currentRow.AddCell()
                    Dim value As String = column.FormatValue(Reader.GetValue(column.DataIndex), Allow4Digits).ToString
                    AddText(value, cell.AddText, column)
                Next
            End Sub

            Private Function AddBlankRow() As I_INFG.IGridRow
                Return CurrentGrid.AddRow()
            End Function

            ''' <summary>
            ''' Must run after BuildGrid. It adds a spacer row holding one space cell, then a totals
            ''' row, looking totals up by column manager instance. A column with no entry, or an
            ''' empty one, widens the previous cell by one column instead of adding a cell; only
            ''' when no cell exists yet does it get its own cell holding a single space. Example:
            ''' with columns A, B, C and D and totals for A and C only, A's cell ends with ColSpan 2
            ''' covering B, and C's cell with ColSpan 2 covering D.
            ''' </summary>
            Public Sub AddCustomTotalRow(ByVal dictTotals As Dictionary(Of IGridColumnManager, String))

                Dim currentRow As I_INFG.IGridRow

                currentRow = AddBlankRow()

                currentRow.AddCell.AddText.AddContent(" "c, TextStyle)

                currentRow = AddBlankRow()
                Dim lastCell As I_INFG.IGridCell = Nothing
                For Each column As IGridColumnManager In LstColumns

                    Dim value As String = String.Empty
                    ' When the key is missing, TryGetValue sets value to Nothing, which the next
                    ' test treats as empty.
                    dictTotals.TryGetValue(column, value)
                    If value = String.Empty Then
                        If Not lastCell Is Nothing Then
                            lastCell.ColSpan += 1
                            Continue For
                        Else
                            value = Space(1)
                        End If

                    End If

                    Dim cell As I_INFG.IGridCell = currentRow.AddCell
                    cell.ColSpan = 1
                    AddText(value, cell.AddText, column)
                    lastCell = cell

                Next

            End Sub

            ''' <summary>
            ''' Gives the whole grid automatic width and one relative-width column per manager; the
            ''' header and data grids both come from here, so their columns stay aligned.
            ''' </summary>
            Private Function InitGrid(ByVal iGrid As I_INFG.IGrid) As I_INFG.IGrid
                iGrid.Width = Infragistics.Documents.Report.AutoWidth.Instance
                For Each iof As IGridColumnManager In Me.LstColumns
                    Dim col As I_INFG.IGridColumn = iGrid.AddColumn
                    col.Width = New Infragistics.Documents.Report.RelativeWidth(iof.RelativeWidth)
                Next
                Return iGrid
            End Function


            ''' <summary>
            ''' Builds the header from top to bottom: a fixed gap of 10, then the extra text and a
            ''' second gap only when AdditionalHeaderText is non-empty (Nothing also counts as
            ''' empty), then a grid with one caption row. The header band is marked to repeat.
            ''' </summary>
            Private Sub InitHeader(ByVal subBand As I_INFB.IBand)
                Dim spacer As Infragistics.Documents.Report.IGap = subBand.Header.AddGap
                spacer.Height = New Infragistics.Documents.Report.FixedHeight(10)

                If Not Me.AdditionalHeaderText = String.Empty Then
                    Dim text As Infragistics.Documents.Report.Text.IText = subBand.Header.AddText
                    text.AddContent(Me.AdditionalHeaderText, Me.TextStyle)

                    spacer = subBand.Header.AddGap
                    spacer.Height = New Infragistics.Documents.Report.FixedHeight(10)
                End If

                Dim iGrid As I_INFG.IGrid = InitGrid(subBand.Header.AddGrid)
                subBand.Header.Repeat = True

                Dim iRow As I_INFG.IGridRow = iGrid.AddRow

                For Each colMgr As IGridColumnManager In Me.LstColumns
                    Dim cell As I_INFG.IGridCell = iRow.AddCell

                    AddText(colMgr.HeadingCaption, cell.AddText, colMgr)
                Next
            End Sub

            ''' <summary>
            ''' Only Right alignment is mapped; any other value leaves the text's default alignment.
            ''' </summary>
            Private Sub AddText(ByVal textToAdd As String, ByVal gridText As I_INFT.IText, ByVal col As IGridColumnManager)
                gridText.AddContent(textToAdd, TextStyle)
                If col.Alignment = Infragistics.Documents.Report.Alignment.Right Then
                    gridText.Alignment = Infragistics.Documents.Report.TextAlignment.Right
                End If
            End Sub


        End Class

        ''' <summary>
        ''' Contract for whole-report builders keyed by a record Guid: a report can be returned as
        ''' bytes, written to a path, or written to a file name, alongside a DefaultFileName
        ''' property.
        ''' </summary>
        Public Interface IReportBuilder
            Function BuildReportInMemory(ByVal recordGuid As Guid) As Byte()
            Sub BuildReportToPath(recordGuid As Guid, filePath As String)
            Sub BuildReportToFile(recordGuid As Guid, ByVal fileName As String)
            ReadOnly Property DefaultFileName As String
        End Interface


    End Class

End Namespace
