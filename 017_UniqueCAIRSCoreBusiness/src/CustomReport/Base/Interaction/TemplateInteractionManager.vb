' Turns grid edits into changes on the template's column, row and cell tables held in the shared
' UIData. Property handlers copy one changed value onto the matching table row: width, height, or
' cell text and borders. Insert and delete handlers add or remove table rows and then call
' TemplateData.ReInitialize, so the derived template view is rebuilt from the tables. Selection
' changes go to SelectedCellData first and then to NonUIRowProperties, which reads the new range
' to refresh its row flags.
Imports Unique.CAIRS.Core.Business.CustomReport.Base.Data

Namespace CustomReport.Base.Interaction
	Public Class TemplateInteractionManager
		Private m_data As Base.Data.UIData
		Private m_otherRowSettings As NonUIRowProperties

		Public Sub New(ByVal p_data As Base.Data.UIData)
			m_data = p_data
			m_otherRowSettings = New NonUIRowProperties(m_data)
		End Sub


		''' <summary>
		''' Only the column width is taken from the grid, and a column index with no template column
		''' is a no-op.
		''' </summary>
		Public Sub ColumnPropertiesChanged(ByVal colProps As Common.Def.UIConcepts.Grid.Column.SingleColumnProperties)
			Dim l_manager As Base.Data.ColumnLookupManager = m_data.RawData.GetColumnLookupManager
			Dim l_columnIndex As Int16 = CShort(colProps.Index)

			If Not l_manager(l_columnIndex) Then
				Exit Sub
			End If

			Dim l_columnValue As Common.Helpers.Table.CustomReport.Column.FieldValueClass = l_manager.ColumnValue(l_columnIndex)

			' Nothing is written when the grid sends no width or when the width already matches.
			If colProps.ColumnWidth.HasValue Then
				If Not l_columnValue.ColumnWidth = colProps.ColumnWidth.Value Then
					l_columnValue.ColumnWidth = colProps.ColumnWidth.Value
				End If
			End If
		End Sub

		''' <summary>
		''' The new index is the count of table rows, in table order, that come before the first row
		''' whose ColumnIndex reaches max(1, LeftCol). With indices 1, 2, 3 and LeftCol 3, two rows
		''' precede, so the new column gets index 2.
		''' </summary>
		Public Sub ColumnInsertBeforeSelection()
			Const l_LOWEST_COL_IDX As Int16 = 1
			Const l_ROW_INCR As Int16 = 1
			Dim l_colIndex As Int16
			l_colIndex = Math.Max(l_LOWEST_COL_IDX, CShort(m_data.SelectedCellData.SelectedRange.LeftCol))

			Dim l_column As New Common.Helpers.Table.CustomReport.Column(m_data.RawData.DtColumn)
			Dim l_newIndex As Int16 = 0
			Dim rowEnumerator As System.Collections.IEnumerator = l_column.Table.Rows.GetEnumerator()
			Dim currentRow As System.Data.DataRow
			Do While (rowEnumerator.MoveNext())
				currentRow = CType(rowEnumerator.Current, System.Data.DataRow)
				Dim currentColValues As Common.Helpers.Table.CustomReport.Column.FieldValueClass = l_column.GetRowValues(currentRow)

				If currentColValues.ColumnIndex >= l_colIndex Then
					Exit Do
				End If

				l_newIndex += l_ROW_INCR
			Loop

			' An empty table, or a selection at the first column, yields a count of 0, which is
			' raised to the lowest index 1.
			l_newIndex = Math.Max(l_LOWEST_COL_IDX, l_newIndex)

			' The index is set on the new row before InitializeNewTemplateColumn receives its
			' values. The row is then inserted at that same index, and ReInitialize runs last so
			' the template view sees the new column.
			l_column.NewRow()
			l_column.Values.ColumnIndex = l_newIndex
			m_data.RawData.InitializeNewTemplateColumn(l_column.Values)

			l_column.InsertCurrentRow(l_newIndex)
			m_data.TemplateData.ReInitialize()
		End Sub
		''' <summary>
		''' Uses the same search keyed on RightCol, then adds one to the count. With indices 1, 2, 3
		''' and RightCol 2, one row precedes, giving index 2. A RightCol beyond every column gives
		''' the row count plus one.
		''' </summary>
		Public Sub ColumnInsertAfterSelection()
			Const l_LOWEST_COL_IDX As Int16 = 1
			Const l_ROW_INCR As Int16 = 1
			Dim l_colIndex As Int16
			l_colIndex = Math.Max(l_LOWEST_COL_IDX, CShort(m_data.SelectedCellData.SelectedRange.RightCol))

			Dim l_column As New Common.Helpers.Table.CustomReport.Column(m_data.RawData.DtColumn)
			Dim l_newIndex As Int16 = 0
			Dim rowEnumerator As System.Collections.IEnumerator = l_column.Table.Rows.GetEnumerator()
			Dim currentRow As System.Data.DataRow
			Do While (rowEnumerator.MoveNext())
				currentRow = CType(rowEnumerator.Current, System.Data.DataRow)
				Dim currentColValues As Common.Helpers.Table.CustomReport.Column.FieldValueClass = l_column.GetRowValues(currentRow)

				If currentColValues.ColumnIndex >= l_colIndex Then
					Exit Do
				End If

				l_newIndex += l_ROW_INCR
			Loop

			l_newIndex = Math.Max(l_LOWEST_COL_IDX, l_newIndex + l_ROW_INCR)

			l_column.NewRow()
			l_column.Values.ColumnIndex = l_newIndex
			m_data.RawData.InitializeNewTemplateColumn(l_column.Values)

			l_column.InsertCurrentRow(l_newIndex)
			m_data.TemplateData.ReInitialize()
		End Sub

		''' <summary>
		''' Deletes every existing column from LeftCol to RightCol inclusive, together with its
		''' cells, and rebuilds the template view once after the loop rather than once per column.
		''' </summary>
		Public Sub ColumnDeleteSelectedRange()
			Dim l_columnManager As Base.Data.ColumnLookupManager = m_data.RawData.GetColumnLookupManager
			Dim l_cellManager As Base.Data.CellLookupManager = m_data.RawData.GetCellLookupManager
			Dim l_leftCol As Int16 = CShort(m_data.SelectedCellData.SelectedRange.LeftCol)
			Dim l_rightCol As Int16 = CShort(m_data.SelectedCellData.SelectedRange.RightCol)
			Dim l_cnt As Int16

			For l_cnt = l_leftCol To l_rightCol
				If Not l_columnManager(l_cnt) Then
					Continue For
				End If

				Dim l_columnValue As Common.Helpers.Table.CustomReport.Column.FieldValueClass = l_columnManager.ColumnValue(l_cnt)
				' A column row already marked Deleted is skipped, so its cells are not looked up
				' or deleted a second time.
				If l_columnValue.DataRow.RowState = DataRowState.Deleted Then
					Continue For
				End If

				' Cells are found through the column's GUID and are deleted before the column row
				' itself.
				Dim l_cellsInColumn As List(Of Common.Helpers.Table.CustomReport.Cell.FieldValueClass) = l_cellManager.GetCellsInColumn(l_columnValue.GUID)
				For Each l_cell As Common.Helpers.Table.CustomReport.Cell.FieldValueClass In l_cellsInColumn
					l_cell.DataRow.Delete()
				Next

				l_columnValue.DataRow.Delete()
			Next l_cnt

			m_data.TemplateData.ReInitialize()
		End Sub

		Public Sub RowColumnSelectionChanged(ByVal newRange As Common.Def.UIConcepts.Grid.RowColumnRange)
			m_data.SelectedCellData.ManageNewRangeSelected(newRange)

			m_otherRowSettings.SelectedRangeChanged()
		End Sub

		''' <summary>
		''' Mirrors ColumnPropertiesChanged for rows. Only RowHeight is copied, and only when it is
		''' supplied and different; an index with no template row is ignored.
		''' </summary>
		Public Sub RowPropertiesChanged(ByVal rowProps As Common.Def.UIConcepts.Grid.Row.SingleRowProperties)
			Dim l_manager As Base.Data.RowLookupManager = m_data.RawData.GetRowLookupManager

			If Not l_manager(CShort(rowProps.Index)) Then
				Exit Sub
			End If

			Dim l_rowValue As Common.Helpers.Table.CustomReport.Row.FieldValueClass = l_manager.RowValue(CShort(rowProps.Index))

			If rowProps.RowHeight.HasValue Then
				If Not l_rowValue.RowHeight = rowProps.RowHeight.Value Then
					l_rowValue.RowHeight = rowProps.RowHeight.Value
				End If
			End If
		End Sub

		''' <summary>
		''' Row counterpart of ColumnInsertBeforeSelection, keyed on TopRow. With row indices 1 to 4
		''' and TopRow 2, one row precedes, so the new row gets index 1.
		''' </summary>
		Public Sub RowInsertAboveSelection()
			Const l_LOWEST_ROW_IDX As Int16 = 1
			Const l_ROW_INCR As Int16 = 1
			Dim l_rowIndex As Int16
			l_rowIndex = Math.Max(l_LOWEST_ROW_IDX, CShort(m_data.SelectedCellData.SelectedRange.TopRow))

			Dim l_row As New Common.Helpers.Table.CustomReport.Row(m_data.RawData.DtRow)
			Dim l_newIndex As Int16 = 0
			Dim rowEnumerator As System.Collections.IEnumerator = l_row.Table.Rows.GetEnumerator()
			Dim currentRow As System.Data.DataRow
			Do While (rowEnumerator.MoveNext())
				currentRow = CType(rowEnumerator.Current, System.Data.DataRow)
				Dim currentRowValues As Common.Helpers.Table.CustomReport.Row.FieldValueClass = l_row.GetRowValues(currentRow)

				If currentRowValues.RowIndex >= l_rowIndex Then
					Exit Do
				End If

				l_newIndex += l_ROW_INCR
			Loop

			l_newIndex = Math.Max(l_LOWEST_ROW_IDX, l_newIndex)

			l_row.NewRow()
			l_row.Values.RowIndex = l_newIndex
			m_data.RawData.InitializeNewTemplateRow(l_row.Values)

			l_row.InsertCurrentRow(l_newIndex)
			m_data.TemplateData.ReInitialize()
		End Sub
		''' <summary>
		''' Keyed on BottomRow, then one past the count. With row indices 1 to 4 and BottomRow 4,
		''' three rows precede, so the new row gets index 4.
		''' </summary>
		Public Sub RowInsertBelowSelection()
			Const l_LOWEST_ROW_IDX As Int16 = 1
			Const l_ROW_INCR As Int16 = 1
			Dim l_rowIndex As Int16
			l_rowIndex = Math.Max(l_LOWEST_ROW_IDX, CShort(m_data.SelectedCellData.SelectedRange.BottomRow))

			Dim l_row As New Common.Helpers.Table.CustomReport.Row(m_data.RawData.DtRow)
			Dim l_newIndex As Int16 = 0
			Dim rowEnumerator As System.Collections.IEnumerator = l_row.Table.Rows.GetEnumerator()
			Dim currentRow As System.Data.DataRow
			Do While (rowEnumerator.MoveNext())
				currentRow = CType(rowEnumerator.Current, System.Data.DataRow)
				Dim currentRowValues As Common.Helpers.Table.CustomReport.Row.FieldValueClass = l_row.GetRowValues(currentRow)

				If currentRowValues.RowIndex >= l_rowIndex Then
					Exit Do
				End If

				l_newIndex += l_ROW_INCR
			Loop

			l_newIndex = Math.Max(l_LOWEST_ROW_IDX, l_newIndex + l_ROW_INCR)

			l_row.NewRow()
			l_row.Values.RowIndex = l_newIndex
			m_data.RawData.InitializeNewTemplateRow(l_row.Values)

			l_row.InsertCurrentRow(l_newIndex)
			m_data.TemplateData.ReInitialize()
		End Sub

		''' <summary>
		''' Follows the same pattern as ColumnDeleteSelectedRange for TopRow to BottomRow. A row's
		''' cells come back as a dictionary keyed by Guid, and only its values are deleted.
		''' </summary>
		Public Sub RowDeleteSelectedRange()
			Dim l_rowManager As Base.Data.RowLookupManager = m_data.RawData.GetRowLookupManager
			Dim l_cellManager As Base.Data.CellLookupManager = m_data.RawData.GetCellLookupManager
			Dim l_topRow As Int16 = CShort(m_data.SelectedCellData.SelectedRange.TopRow)
			Dim l_bottomRow As Int16 = CShort(m_data.SelectedCellData.SelectedRange.BottomRow)
			Dim l_cnt As Int16

			For l_cnt = l_topRow To l_bottomRow
				If Not l_rowManager(l_cnt) Then
					Continue For
				End If

				Dim l_rowValue As Common.Helpers.Table.CustomReport.Row.FieldValueClass = l_rowManager.RowValue(l_cnt)
				If l_rowValue.DataRow.RowState = DataRowState.Deleted Then
					Continue For
				End If

				Dim l_cellsInRow As Dictionary(Of Guid, Common.Helpers.Table.CustomReport.Cell.FieldValueClass) = l_cellManager.GetCellsInRow(l_rowValue.GUID)
				For Each l_cell As Common.Helpers.Table.CustomReport.Cell.FieldValueClass In l_cellsInRow.Values
					l_cell.DataRow.Delete()
				Next

				l_rowValue.DataRow.Delete()
			Next l_cnt

			m_data.TemplateData.ReInitialize()
		End Sub

		Public ReadOnly Property OtherRowSettings() As NonUIRowProperties
			Get
				Return m_otherRowSettings
			End Get
		End Property


		''' <summary>
		''' Attaches the edited cell if it is selected but still detached, and syncs the text of the
		''' single selected cell. It then writes the text and the bottom and right border styles to
		''' the cell record from the lookup manager.
		''' </summary>
		Public Sub CellPropertiesChanged(ByVal cellProps As Common.Def.UIConcepts.Grid.Cell.SingleCellProperties)
			Dim l_rowInd As Int16 = CShort(cellProps.RowIndex)
			Dim l_colInd As Int16 = CShort(cellProps.ColumnIndex)

			If m_data.SelectedCellData(l_rowInd, l_colInd) Then
				m_data.SelectedCellData.AddSelectedCellToTableIfDetached(l_rowInd, l_colInd)
			End If

			If m_data.SelectedCellData.SelectedRange.IsSingleCell Then
				If Not m_data.SelectedCellData.SingleCellSelected.CellText = cellProps.CellText Then
					m_data.SelectedCellData.SingleCellSelected.CellText = cellProps.CellText
				End If
			End If


			Dim l_mngr As Base.Data.CellLookupManager = m_data.RawData.GetCellLookupManager
			Dim l_cell As Common.Helpers.Table.CustomReport.Cell.FieldValueClass = l_mngr.GetNewOrExistingCell(l_rowInd, l_colInd)
			l_cell.BottomBorderStyle = cellProps.BottomEdge.BorderStyle
			l_cell.RightBorderStyle = cellProps.RightEdge.BorderStyle
			l_cell.CellText = cellProps.CellText

			' GetNewOrExistingCell can return a row that is not yet in any table. It is added to
			' DtCell only in that Detached state, since adding a row that already belongs to a
			' table would throw.
			If l_cell.DataRow.RowState = DataRowState.Detached Then
				m_data.RawData.DtCell.Rows.Add(l_cell.DataRow)
			End If
		End Sub
	End Class
End Namespace
