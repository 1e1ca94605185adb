' Exports a DataTable into a Workbook: each export adds a worksheet named after the table, writes
' a header row of exportable column names, then one data row per table row, and saves that
' worksheet. Both export methods filter columns through ColumnIsExportable, so header and cell
' positions stay aligned. CreateNewWorkbookFromDataTable builds a fresh workbook, while
' AddDataTableToExistingWorkbook appends a sheet to a given one and replaces the held table.
' SaveWorkbook relies on m_workbook, so one of the export methods must run first.
Option Infer On

Namespace XLSX
	Public Class DataTableToWorkbook
		Implements IDisposable

		Private disposedValue As Boolean

		Protected m_data As DataTable
		''' <summary>
		''' Column names to skip, matched against ColumnName with Array.IndexOf, so matching is
		''' exact.
		''' </summary>
		Protected m_ignoreColumns As Array
		Protected m_workbook As Workbook
		Protected m_worksheetNumber As Integer

		Protected Overridable Sub Dispose(disposing As Boolean)
			If Not disposedValue Then
				If disposing Then
					If m_workbook IsNot Nothing Then
						m_workbook.Dispose()
					End If

					m_ignoreColumns = Nothing
					m_workbook = Nothing
					m_worksheetNumber = Nothing
				End If
			End If
			' Set even when disposing is False, so any later call skips the cleanup.
			disposedValue = True
		End Sub

		Public Sub Dispose() Implements IDisposable.Dispose
			Dispose(True)
			GC.SuppressFinalize(Me)
		End Sub

		Public Sub New(dataTable As DataTable, Optional ColumnsToIgnore As Array = Nothing)
			m_data = dataTable
			m_ignoreColumns = ColumnsToIgnore
		End Sub

		Public Function CreateNewWorkbookFromDataTable(fileName As String, Optional appendDateTimeToFileName As Boolean = True) As Workbook
			Try
				m_workbook = New Workbook(fileName, appendDateTimeToFileName)
				m_workbook.Worksheets.Add(m_data.TableName)
				Dim headers As New List(Of String)
				For Each column As DataColumn In m_data.Columns
					If ColumnIsExportable(column) Then
						headers.Add(column.ColumnName)
					End If
				Next
				' Index 0 is taken as the sheet just added to the new workbook.
				m_workbook.Worksheets(0).AddColumnHeaderRow(headers.ToArray())
				AddDataRowstoWorksheet(0)

				Return m_workbook
			Catch ex As Exception
				Throw New Exception(ex.Message, ex)
			End Try
		End Function

		Public Sub AddDataTableToExistingWorkbook(workbook As Workbook, dataTable As DataTable)
			Try
				m_workbook = workbook
				m_data = dataTable
				m_workbook.Worksheets.Add(m_data.TableName)
				' The sheet just added is last; with two existing sheets, Count becomes 3 and the
				' index is 2.
				Dim worksheetNumber = m_workbook.Worksheets.Count - 1
				Dim headers As New List(Of String)
				For Each column As DataColumn In m_data.Columns
					If ColumnIsExportable(column) Then
						headers.Add(column.ColumnName)
					End If
				Next
				m_workbook.Worksheets(worksheetNumber).AddColumnHeaderRow(headers.ToArray())
				AddDataRowstoWorksheet(worksheetNumber)
			Catch ex As Exception
				Throw New Exception(ex.Message, ex)
			End Try
		End Sub

		Protected Sub AddDataRowstoWorksheet(worksheetNumber As Integer)
			Dim worksheet As Workbook.Worksheet
			Dim dataRow As Workbook.Worksheet.Row
			Dim rowCount As Integer = m_data.Rows.Count
			Dim columnCount As Integer = m_data.Columns.Count
			Dim currentRow As Integer = 0
			Dim currentColumn As Integer = 0
			Try
				worksheet = m_workbook.Worksheets(worksheetNumber)
				While currentRow < rowCount
					dataRow = worksheet.CreateDataRow()
					' The loop walks every column, not only exportable ones, skipping the rest;
					' for String, Double, Integer columns each row gets the values of columns 0
					' and 2, matching the two headers.
					While currentColumn < columnCount
						If ColumnIsExportable(m_data.Columns(currentColumn)) Then
							Dim cellValue = m_data.Rows(currentRow).Item(currentColumn)
							dataRow.AddValue(cellValue, Workbook.Worksheet.RowValue.CellStyles.Data)
						End If
						currentColumn += 1
					End While
					' Reset per row; without it only the first row would receive values.
					currentColumn = 0
					currentRow += 1
				End While
				worksheet.Save()
			Catch ex As Exception
				Throw New Exception("Failed to write the data to the new worksheet", ex)
			Finally
				rowCount = Nothing
				columnCount = Nothing
				currentRow = Nothing
				currentColumn = Nothing
			End Try
		End Sub

		Public Sub SaveWorkbook(Optional FilePath As String = Nothing, Optional OpenFile As Boolean = False, Optional ShowInFolder As Boolean = False)
			If FilePath Is Nothing Then
				m_workbook.Save(OpenFile, ShowInFolder)
			Else
				m_workbook.Save(FilePath, OpenFile, ShowInFolder)
			End If
		End Sub

		''' <summary>
		''' The ignore list is checked first; beyond it, only String, Byte, Integer and DateTime
		''' columns export, so a Double or Decimal column is dropped from headers and rows alike.
		''' </summary>
		Protected Function ColumnIsExportable(column As DataColumn) As Boolean
			If m_ignoreColumns IsNot Nothing AndAlso Array.IndexOf(m_ignoreColumns, column.ColumnName) >= 0 Then
				Return False
			End If
			If column.DataType Is GetType(String) Then
				Return True
			ElseIf column.DataType Is GetType(Byte) Then
				Return True
			ElseIf column.DataType Is GetType(Integer) Then
				Return True
			ElseIf column.DataType Is GetType(DateTime) Then
				Return True
			End If
			Return False
		End Function

	End Class
End Namespace
