' Builds a report summary table where each row pairs a caption with either a currency amount or a
' count, tagged with a row type whose column is hidden from display. Base construction runs
' AfterTableInitialized, which caches the column ordinals, before the constructor body hides the
' row-type column. Each AddSummaryRow overload creates a detached row with NewRow, fills it
' through the current-row properties and appends it with AddCurrentRow. That leaves the row
' current, so UpdateSummaryTotalCount can amend its count afterwards.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.DTO.Table

Namespace Helpers

    Public Class BaseReportSummary(Of S As {Schema.BaseReportSummary, New})
        Inherits TableHelperBase(Of S)

        Private m_posSummaryInformation As Integer
        Private m_posCurrencyValue As Integer
        Private m_posIsSubTotal As Integer
        Private m_posTotalCount As Integer

        Public ReadOnly Property PosCurrencyValue() As Integer
            Get
                Return Me.m_posCurrencyValue
            End Get
        End Property

#Region " Constructor/Initialization/Destructor "

        ''' <summary>
        ''' Without a table, an empty one is generated from the schema so rows can be added straight
        ''' away.
        ''' </summary>
        Public Sub New(ByVal schSummary As S)
            'we must pass a valid schema - if schema is invalid - create table to scrape column info from a DLL
            MyBase.New(schSummary, Common.Schema.Helpers.Utility.GetDataTableFromSchema(schSummary, False, False))
            New_AfterInitialize()
        End Sub

        Public Sub New(ByVal schSummary As S, ByVal dtSummary As DataTable)
            MyBase.New(schSummary, dtSummary)
            New_AfterInitialize()
        End Sub

        ''' <summary>
        ''' Relies on m_posIsSubTotal, which holds the RowType column's position, having been set
        ''' during base construction; the column stays in the table but is flagged as not visible.
        ''' </summary>
        Protected Sub New_AfterInitialize()
            Dim dtcHideMe As DataColumn = Me.m_dtData.Columns(Me.m_posIsSubTotal)
            Display.Properties.ColumnVisible(dtcHideMe, True) = False
        End Sub


        ''' <summary>
        ''' Only the currency column is written, so TotalCount keeps whatever default the new row
        ''' was created with.
        ''' </summary>
        Public Sub AddSummaryRow(ByVal caption As String, ByVal p_currencyValue As Nullable(Of Decimal), ByVal p_rowType As Unique.DTO.Table.BaseReportSummary.RowType)
            Me.NewRow()
            Me.SummaryInformation = caption
            Me.CurrencyValue = p_currencyValue
            Me.RowType = p_rowType
            Me.AddCurrentRow()
        End Sub

        Public Sub AddSummaryRow(ByVal caption As String, ByVal p_totalCount As Nullable(Of Integer), ByVal p_rowType As Unique.DTO.Table.BaseReportSummary.RowType)
            Me.NewRow()
            Me.SummaryInformation = caption
            Me.TotalCount = p_totalCount
            Me.RowType = p_rowType
            Me.AddCurrentRow()
        End Sub

        ''' <summary>
        ''' Changes the most recently added or selected row; with no current row it does nothing.
        ''' </summary>
        Public Sub UpdateSummaryTotalCount(ByVal p_totalCount As Nullable(Of Integer))
            If Me.CurrentRow Is Nothing Then Exit Sub
            Me.TotalCount = p_totalCount
        End Sub

        ''' <summary>
        ''' A null value in the source cell leaves the current count untouched instead of clearing
        ''' it to null.
        ''' </summary>
        Public Sub UpdateSummaryTotalCount(ByVal drValue As DataRow, ByVal columnName As String)

            If drValue Is Nothing Then Exit Sub
            If Me.CurrentRow Is Nothing Then Exit Sub

            With drValue.Table.Columns
                Dim posValue As Integer = .Item(columnName).Ordinal

                'if the value is null - don't add the row
                If drValue.IsNull(posValue) Then Exit Sub

                'set value
                Me.TotalCount = CInt(drValue(posValue))

            End With

        End Sub

        ''' <summary>
        ''' Uses the value column for the caption too, so the caption becomes that column's Caption
        ''' text.
        ''' </summary>
        Public Function AddSummaryRow(ByVal drValue As DataRow, ByVal columnName As String, ByVal p_rowType As Unique.DTO.Table.BaseReportSummary.RowType, ByVal isCurrency As Boolean) As Boolean
            Return AddSummaryRow(drValue, columnName, columnName, p_rowType, isCurrency)
        End Function

        Public Function AddSummaryRow(ByVal drValue As DataRow, ByVal valueColumnName As String, ByVal captionColumnName As String, ByVal p_rowType As Unique.DTO.Table.BaseReportSummary.RowType, ByVal isCurrency As Boolean) As Boolean

            ' Clearing the current row first means any early False return leaves no current row,
            ' so a following UpdateSummaryTotalCount call is ignored rather than changing an
            ' earlier row.
            Me.CurrentRow = Nothing

            If drValue Is Nothing Then Return False

            With drValue.Table.Columns

                If Not .Contains(valueColumnName) Then Return False
                If captionColumnName <> valueColumnName AndAlso Not .Contains(captionColumnName) Then Return False

                Dim colValue As DataColumn = .Item(valueColumnName)
                Dim posValue As Integer = colValue.Ordinal

                If isCurrency Then
                    ' Example: a cell holding 12.5 becomes a currency row of 12.5, while a DBNull
                    ' cell becomes a row whose Currency_Value is DBNull.
                    Dim wkCurrencyValue As Nullable(Of Decimal) = If(drValue.IsNull(posValue), New Nullable(Of Decimal), CDec(drValue(posValue)))
                    If captionColumnName = valueColumnName Then
                        Me.AddSummaryRow(colValue.Caption, wkCurrencyValue, p_rowType)
                    Else
                        Me.AddSummaryRow(drValue(captionColumnName).ToString, wkCurrencyValue, p_rowType)
                    End If
                Else
                    ' Same as the currency branch, except that CInt rounds a fractional value to
                    ' the nearest even integer on a tie, so 2.5 stores 2 and 3.5 stores 4.
                    Dim wkTotalCount As Nullable(Of Integer) = If(drValue.IsNull(posValue), New Nullable(Of Integer), CInt(drValue(posValue)))

                    If captionColumnName = valueColumnName Then
                        Me.AddSummaryRow(colValue.Caption, wkTotalCount, p_rowType)
                    Else
                        Me.AddSummaryRow(drValue(captionColumnName).ToString, wkTotalCount, p_rowType)
                    End If
                End If

            End With

            Return True
        End Function

        ''' <summary>
        ''' Called from the base constructor before any derived constructor body runs, and again
        ''' whenever Table is reassigned, so the ordinals follow the table being used.
        ''' </summary>
        Protected Overrides Sub AfterTableInitialized()
            With Me.SchemaRef
                Me.m_posSummaryInformation = Me.GetColumnPosition(.Fn(Unique.DTO.Table.BaseReportSummary.Fields.Summary_Information, False))
                Me.m_posCurrencyValue = Me.GetColumnPosition(.Fn(Unique.DTO.Table.BaseReportSummary.Fields.Currency_Value, False))
                Me.m_posTotalCount = Me.GetColumnPosition(.Fn(Unique.DTO.Table.BaseReportSummary.Fields.Total_Count, False))
                Me.m_posIsSubTotal = Me.GetColumnPosition(.Fn(Unique.DTO.Table.BaseReportSummary.Fields.RowType, False))
            End With

        End Sub
#End Region

#Region " Column Helpers - Direct Access To Current Row "
        Public Property SummaryInformation() As String
            Get
                Return Me.m_drCurrent(Me.m_posSummaryInformation).ToString
            End Get
            Set(ByVal value As String)
                ' VB string equality treats Nothing as equal to String.Empty, so both are stored
                ' as DBNull; the getter turns DBNull back into an empty string.
                If value = String.Empty Then
                    Me.m_drCurrent(Me.m_posSummaryInformation) = System.DBNull.Value
                Else
                    Me.m_drCurrent(Me.m_posSummaryInformation) = value
                End If
            End Set
        End Property

        Public Property CurrencyValue() As Nullable(Of Decimal)
            Get
                ' DBNull reads back as an empty Nullable; for example, a stored 9.99 returns 9.99
                ' and a DBNull cell returns Nothing.
                Return If(Me.m_drCurrent.IsNull(Me.m_posCurrencyValue),
                          New Nullable(Of Decimal),
                          CDec(Me.m_drCurrent(Me.m_posCurrencyValue)))
            End Get
            Set(ByVal value As Nullable(Of Decimal))
                If value.HasValue Then
                    Me.m_drCurrent(Me.m_posCurrencyValue) = value
                Else
                    Me.m_drCurrent(Me.m_posCurrencyValue) = System.DBNull.Value
                End If
            End Set
        End Property

        Public Property TotalCount() As Nullable(Of Integer)
            Get
                Return If(Me.m_drCurrent.IsNull(Me.m_posTotalCount),
                          New Nullable(Of Integer),
                          CInt(Me.m_drCurrent(Me.m_posTotalCount)))
            End Get
            Set(ByVal value As Nullable(Of Integer))
                If Not value.HasValue Then
                    Me.m_drCurrent(Me.m_posTotalCount) = System.DBNull.Value
                Else
                    Me.m_drCurrent(Me.m_posTotalCount) = value
                End If
            End Set
        End Property

        Public Property RowType() As Unique.DTO.Table.BaseReportSummary.RowType
            Get
                ' The row type is stored as a Byte; the getter narrows the cell to Byte before
                ' casting to the enum, and CByte throws if the cell is DBNull.
                Return CType(CByte(Me.m_drCurrent(Me.m_posIsSubTotal)), Unique.DTO.Table.BaseReportSummary.RowType)
            End Get
            Set(ByVal value As Unique.DTO.Table.BaseReportSummary.RowType)
                Me.m_drCurrent(Me.m_posIsSubTotal) = CByte(value)
            End Set
        End Property

#End Region

    End Class

End Namespace
