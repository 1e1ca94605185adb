Imports DS = Unique.CAIRS.Core.Business.CustomReport.Transfer.Data
Imports BaseVals = Unique.CAIRS.Common.Helpers.Table.CustomReport

Namespace CustomReport.CoreCommand.ExportData

    ''' <summary>
    ''' Represents a group of rows that should all be either printed together, or as a group.  This is because the rows are linked
    ''' plus some of them should only be included on the first and/or last pages.  So, inside a group all the rows will stay together
    ''' on a page.
    ''' When the row collection property is locked, by calling the "Lock" method, it will signify to lock down the group collection, preventing
    ''' any other rows from being added.
    ''' </summary>
    Friend Class ReportRowGroup
        Private m_rows As ReportRowsCollection
        Public Property Rows As ReportRowsCollection
            Get
                Return m_rows
            End Get
            Private Set(ByVal value As ReportRowsCollection)
                m_rows = value
            End Set
        End Property


        Private m_groupManager As ReportRowGroupManager
        Public Property Manager As ReportRowGroupManager
            Get
                Return m_groupManager
            End Get
            Private Set(ByVal value As ReportRowGroupManager)
                m_groupManager = value
            End Set
        End Property

        ''' <summary>
        ''' Constructing a group adds it to the manager, so this throws if the manager is already
        ''' locked.
        ''' </summary>
        Public Sub New(ByVal groupManager As ReportRowGroupManager)
            Rows = New ReportRowsCollection
            Manager = groupManager
            Manager.Add(Me)
        End Sub


        Private m_isInitialized As Boolean
        Public Property IsInitialized As Boolean
            Get
                Return m_isInitialized
            End Get
            Private Set(ByVal value As Boolean)
                m_isInitialized = value
            End Set
        End Property


        Private m_isExported As Boolean
        ''' <summary>
        ''' Identifies if this group has been exported to the report.
        ''' </summary>
        Public Property IsExportedOnCurrentPage As Boolean
            Get
                Return m_isExported
            End Get
            Set(ByVal value As Boolean)
                m_isExported = value
            End Set
        End Property

        Private m_customDataCursor As DS.Cursor
        ''' <summary>
        ''' Gets the pre-determined cursor location of the table data related to the current group and root table row.
        ''' </summary>
        Private Property CustomDataCursor As DS.Cursor
            Get
                Return m_customDataCursor
            End Get
            Set(ByVal value As DS.Cursor)
                m_customDataCursor = value
            End Set
        End Property

        ''' <summary>
        ''' The rows are locked first, so every row must be added before this call. A custom data
        ''' cursor is kept only when a bound cell reads from a table other than the root table.
        ''' Otherwise cells read straight from the current root row.
        ''' </summary>
        Public Sub Initialize()
            Rows.Lock()
            CustomDataCursor = Nothing
            ' Determine what type of row is being added and what data is associated with it.
            If Manager.CurrentRootRow Is Nothing Then
                ' With no current root row, the group gets no custom data cursor but is still
                ' marked initialized.
                GoTo MarkAsInitialized
            End If

            Dim relatedTable As New DS.Cursor(Manager.RootTable, Manager.CurrentRootRow)
            For Each p_rowData As BaseVals.Row.FieldValueClass In Rows
                For Each gridColumn As BaseVals.Column.FieldValueClass In Manager.GridCursor.LstColumnsInGrid
                    Dim currentCell As BaseVals.Cell.FieldValueClass = Nothing
                    If Manager.GridCursor.TryGetCell(p_rowData, gridColumn, currentCell) = False Then
                        Continue For
                    End If
                    Dim CellDataProps As DS.CellDataProperties = Manager.ReportBuilder.GetCellDataSource(currentCell)
                    ' Cells with no data binding add no column to the cursor.
                    If CellDataProps.HasData = False Then
                        Continue For
                    End If
                    Dim cusCol As New DS.CursorColumn(CellDataProps, currentCell.DataAggregateOption, currentCell.MultiplyBy, currentCell.CellText)
                    relatedTable.AddColumnIfMissing(cusCol)
                Next
            Next

            Dim rootTableName As String = Manager.RootTable.TableName

            ' If the related data is not to the same table, then build the table data.
            Dim shouldAddToCollection As Boolean = False
            For Each tableName As String In relatedTable.RelatedTables
                ' One related table that is not the root table is enough to need cursor data.
                If tableName <> rootTableName Then
                    shouldAddToCollection = True
                    Exit For
                End If
            Next

            If shouldAddToCollection Then
                relatedTable.BuildCursorTableData()
                CustomDataCursor = relatedTable
            End If

MarkAsInitialized:
            IsInitialized = True
        End Sub


        ''' <summary>
        ''' Identifies if this group has custom add-on data to be displayed.
        ''' </summary>
        Public ReadOnly Property HasCustomData As Boolean
            Get
                Return (CustomDataCursor IsNot Nothing)
            End Get
        End Property

        Public Sub ResetShrinkableRows()
            ' Undoes edits to each row's DataRow since its last AcceptChanges. The cached height
            ' is cleared so the next CalculateHeight recomputes it.
            m_totalHeight = Nothing
            For Each currRow As BaseVals.Row.FieldValueClass In Rows
                currRow.DataRow.RejectChanges()
            Next
        End Sub

        Public Function MoveNextData() As Boolean
            ' A group without custom data never advances.
            If CustomDataCursor Is Nothing Then Return False
            Return CBool(CustomDataCursor.Location.MoveNext())
        End Function

        Public Function IsForFirstPageOnly() As Boolean
            For Each currRow As BaseVals.Row.FieldValueClass In Rows
                If currRow.IncludeOnFirstPageOnly Then
                    Return True
                End If
            Next
            Return False
        End Function

        Public Function IsForLastPageOnly() As Boolean
            For Each currRow As BaseVals.Row.FieldValueClass In Rows
                If currRow.IncludeOnLastPageOnly Then
                    Return True
                End If
            Next
            Return False
        End Function

        Public Function IsOutOfData() As Boolean
            ' A group with no custom data counts as out of data, so it never holds the manager on
            ' the same root row.
            If Not HasCustomData Then Return True
            Return CustomDataCursor.Location.IsOutOfData
        End Function

        Public Function GetDataIfAvailable(ByVal relatedDataProps As DS.CellDataProperties, ByVal cellValues As BaseVals.Cell.FieldValueClass) As Object
            ' Report metadata, such as the page number or the report date.
            If cellValues.DataCategory = 254 Then Return GetDataIfAvailable_GetReportMetadata(cellValues.SpecialDataValue)

            ' Metadata is checked before HasData, so metadata cells need no data binding. Custom
            ' cursor data takes precedence over the current root row.
            If Not relatedDataProps.HasData Then Return Nothing
            If HasCustomData Then Return CustomDataCursor.Location.GetDataIfAvailable(relatedDataProps, cellValues)
            If Manager.CurrentRootRow IsNot Nothing Then Return Manager.CurrentRootRow(relatedDataProps.FieldName)
            Return Nothing
        End Function

        Private Function GetDataIfAvailable_GetReportMetadata(ByVal specialDataValue As Byte) As Object
            ' 0 yields Nothing; any value outside 0 to 4 throws. 2 and 3 are strings formatted
            ' with the current culture, while 1 and 4 return the raw values.
            Select Case specialDataValue
                Case 0
                    Return Nothing
                Case 1
                    Return Manager.PageNumber
                Case 4
                    Return Manager.ReportDateTime
                Case 2
                    Return FormatDateTime(Manager.ReportDateTime, DateFormat.ShortDate)
                Case 3
                    Return FormatDateTime(Manager.ReportDateTime, DateFormat.ShortTime)
                Case Else
                    Throw New ApplicationException("Invalid report metadata.  Data ID = " & specialDataValue.ToString)
            End Select
        End Function

        ''' <summary>
        ''' Cache key for m_totalHeight: the cached height is valid only for the same
        ''' isDuplicatedGroup flag.
        ''' </summary>
        Private m_lastDuplicated As Boolean?
        Private m_totalHeight As Integer?
        ''' <summary>
        ''' For a non-duplicated group the result is zero minus the skipped rows: skipped rows of 15
        ''' and 20 give -35. For a duplicated group it is the sum of the rows not skipped: rows of
        ''' 15 and 20 plus a skipped 10 give 35.
        ''' </summary>
        Public Function CalculateHeight(ByVal isDuplicatedGroup As Boolean) As Integer
            ThrowErrorIfNotLocked()
            If m_lastDuplicated.HasValue AndAlso m_totalHeight.HasValue Then
                If m_lastDuplicated.Value = isDuplicatedGroup Then
                    Return m_totalHeight.Value
                End If
            End If
            m_lastDuplicated = isDuplicatedGroup
            Dim totalHeight As Integer = 0
            For Each currRow As BaseVals.Row.FieldValueClass In Rows
                ' If duplicated and to be completely shrunk, reduce the height.
                If currRow.SkipThisRow Then
                    ' Don't add back the missing on the duplicated records.
                    If Not isDuplicatedGroup Then
                        totalHeight -= currRow.RowHeight
                    End If
                    Continue For
                End If

                If isDuplicatedGroup Then
                    totalHeight += currRow.RowHeight
                End If
            Next
            m_totalHeight = totalHeight
            Return totalHeight
        End Function

        Public Function CanShrink(ByVal shrinkByHeight As Integer) As Boolean
            ' The checks are ordered from cheapest to most costly. Rows that are exported, fixed
            ' or bound to data are never shrunk.
            If IsExportedOnCurrentPage Then Return False
            If HasShrinkableRows() = False Then Return False
            If CheckIfLinkedToAnyData() Then Return False
            If HasEnoughSpaceToShrink(shrinkByHeight) = False Then Return False

            Return True
        End Function

        Private Function HasEnoughSpaceToShrink(ByVal shrinkByHeight As Integer) As Boolean
            ' Uses the duplicated height, which is the total of the rows not marked SkipThisRow.
            Return CalculateHeight(True) >= shrinkByHeight
        End Function

        ''' <summary>
        ''' Shrinks from the first row down. Rows of 15 and 20 shrunk by 25 become 0 and 10. The
        ''' cached height is cleared afterwards.
        ''' </summary>
        Public Sub Shrink(ByVal shrinkByHeight As Integer)
            ' The CanShrink checks are repeated, so a direct call on an unshrinkable group throws
            ' instead of altering rows.
            ThrowExceptionIfNotShrinkable(shrinkByHeight)

            For Each currRow As BaseVals.Row.FieldValueClass In Rows
                If currRow.SkipThisRow Then Continue For
                If currRow.RowHeight >= shrinkByHeight Then
                    currRow.RowHeight -= shrinkByHeight
                    shrinkByHeight = 0
                Else
                    shrinkByHeight -= currRow.RowHeight
                    currRow.RowHeight = 0
                End If
                If shrinkByHeight <= 0 Then
                    Exit For
                End If
            Next
            m_totalHeight = Nothing
        End Sub

        Private Sub ThrowExceptionIfNotShrinkable(ByVal shrinkByHeight As Integer)
            If IsExportedOnCurrentPage Then Throw New ApplicationException("This group is not shrinkable because it has already been exported.")
            If HasShrinkableRows() = False Then Throw New ApplicationException("This group is not shrinkable because one or more rows in the group is not shrinkable.")
            If CheckIfLinkedToAnyData() Then Throw New ApplicationException("This group is not shrinkable because there is data associated with the group.")
            If HasEnoughSpaceToShrink(shrinkByHeight) = False Then Throw New ApplicationException("There is not enough remaining shrink space in this row.")
        End Sub

        ''' <summary>
        ''' Cached after the first evaluation. The rows are locked by then, so the set of rows
        ''' cannot change.
        ''' </summary>
        Private m_isShrinkable As Boolean?
        ''' <summary>
        ''' Evaluates if all the rows in this group is shrinkable, and should only be called once the group is locked.
        ''' </summary>
        Private Function HasShrinkableRows() As Boolean
            ThrowErrorIfNotLocked()
            If m_isShrinkable.HasValue Then Return m_isShrinkable.Value
            ' Now, check each row
            For Each currentRow As BaseVals.Row.FieldValueClass In Rows
                If currentRow.AllowAutomaticShrinking = False Then
                    m_isShrinkable = False
                    Return False
                End If
            Next
            m_isShrinkable = True
            Return True
        End Function

        ''' <summary>
        ''' Cached like m_isShrinkable; one data-bound cell anywhere in the group is enough to make
        ''' this True.
        ''' </summary>
        Private m_linkedToData As Boolean?
        ''' <summary>
        ''' Evaluates if any of the cells in the group are linked to table data 
        ''' </summary>
        Private Function CheckIfLinkedToAnyData() As Boolean
            ThrowErrorIfNotLocked()
            If m_linkedToData.HasValue Then Return m_linkedToData.Value
            ' Now, check each row
            For Each currentRow As BaseVals.Row.FieldValueClass In Rows
                For Each currentColumn As BaseVals.Column.FieldValueClass In Manager.GridCursor.LstColumnsInGrid
                    Dim currentCell As BaseVals.Cell.FieldValueClass = Nothing

                    ' Check if there is a cursor cell, before continuing.
                    If Manager.GridCursor.TryGetCell(currentRow, currentColumn, currentCell) = False Then
                        ' Rows with no cell in a grid column are skipped rather than counted as
                        ' unbound.
                        Continue For
                    End If

                    Dim CellDataProps As DS.CellDataProperties = Manager.ReportBuilder.GetCellDataSource(currentCell)
                    If CellDataProps.HasData Then
                        m_linkedToData = True
                        Return True
                    End If
                Next
            Next

            m_linkedToData = False
            Return False
        End Function

        Private Sub ThrowErrorIfNotLocked()
            If Rows.IsLocked = False Then Throw New ApplicationException("Rows must be locked before calculating this value.")
        End Sub

    End Class
End Namespace
