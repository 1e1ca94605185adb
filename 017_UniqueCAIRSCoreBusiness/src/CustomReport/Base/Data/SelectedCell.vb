' Shows every cell in the current grid selection as one editable row and pushes edits on that row
' back to all the selected cells. The row sits in a one-row clone of the raw cell table, held in a
' private DataSet together with copies of the raw DataSet's other tables and the dropdown tables.
' ManageNewRangeSelected gathers the cells in a range, loads the row from them, then sets column
' visibility and dropdowns. An edit fires RowChanged, and its handler copies each changed visible
' column into every selected cell and raises the change events. Handling is switched off by
' clearing the WithEvents field whenever the class writes to the row itself.
Imports RowColumnRange = Unique.CAIRS.Common.Def.UIConcepts.Grid.RowColumnRange
Imports Unique.CAIRS.Common.Helpers.Table.CustomReport
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.CustomReportTemplateCell
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Display


Namespace CustomReport.Base.Data
    Public Class SelectedCell
        Implements IDisposable

        ''' <summary>
        ''' Picks which group of editor columns is shown for a cell's data category: related table
        ''' and field, workflow custom field, or aggregate option.
        ''' </summary>
        Private Enum DataCategoryType As Byte
            UseTableAndField = 0
            UseWorkFlowField = 1
            UseSpecialValue = 2
        End Enum

        'Constructor
        Friend Sub New(ByVal p_uiData As UIData)
            ' UIData must be set before initialization, because RawData reads it to reach the raw
            ' cell table.
            UIData = p_uiData
            InitializeSelectedCellData()
        End Sub

        Private m_UIData As UIData
#Region "Dataset Management Variables"
        ''' <summary>
        ''' Because the field is WithEvents, setting it to Nothing detaches the RowChanged handler
        ''' and assigning a table reattaches it; the suspend and resume methods rely on this.
        ''' </summary>
        Private WithEvents m_dtSelectedCell As DataTable
        ''' <summary>
        ''' One-row edit buffer; its Values hold the merged view of the selection.
        ''' </summary>
        Private m_helpCell As Cell
        Private m_range As RowColumnRange

        '2014-05-23 - #46
        Private m_dictCellsInRange As DictionarySelectedCells

        'Events
        Public Event CellDropdownsChanged As CellDropdownsChangedEventHandler
        Public Delegate Sub CellDropdownsChangedEventHandler(ByVal sender As Object, ByVal e As EventArgs)

        ''' <summary>
        ''' Raised after every handled edit of the buffer row; CellDropdownsChanged is raised only
        ''' when the special value or related table column changed.
        ''' </summary>
        Public Event CellDataChanged As CellDataChangedEventHandler
        Public Delegate Sub CellDataChangedEventHandler(ByVal sender As Object, ByVal e As EventArgs)

        Friend Property UIData As UIData
            Get
                Return m_UIData
            End Get
            Set(ByVal value As UIData)
                m_UIData = value
            End Set
        End Property

        ''' <summary>
        ''' Builds the edit buffer. Clone copies the raw table's columns but no rows. The clone goes
        ''' into a new DataSet with a copy of every other table from the raw table's DataSet, so
        ''' RawData.DtCell must belong to a DataSet.
        ''' </summary>
        Private Sub InitializeSelectedCellData()
            Dim dtSelectedCell As DataTable
            dtSelectedCell = RawData.DtCell.Clone
            m_helpCell = New Cell(dtSelectedCell)

            'Add related tables to the dataset
            Dim oDS As New DataSet
            oDS.Tables.Add(m_helpCell.Table)
            ' Constraint checking is off for the copied tables added after this line.
            oDS.EnforceConstraints = False
            Dim dtRelated As DataTable
            For Each dtRelated In RawData.DtCell.DataSet.Tables
                ' Skips the raw table's own name, since its empty clone is already in the DataSet.
                If oDS.Tables.Contains(dtRelated.TableName) Then
                    'do not clone the table that has already been cloned
                Else
                    oDS.Tables.Add(dtRelated.Copy)
                End If
            Next

            'Add a blank row for a new cell reference
            m_helpCell.NewRow()
            ' A blank row is added so the buffer always has a current row, even before any range
            ' is selected.
            m_helpCell.AddCurrentRow()

            'Reference the new table
            m_dtSelectedCell = m_helpCell.Table
            ' The handler is already attached here; only dropdown tables are replaced, so no row
            ' change fires.
            UpdateCellExtendedProperties()
        End Sub

        Private ReadOnly Property RawData As Raw
            Get
                Return m_UIData.RawData
            End Get
        End Property


#End Region

        ''' <summary>
        ''' After UpdateCellExtendedProperties this DataSet also holds the dropdown tables swapped
        ''' in by CellDropdownManager.
        ''' </summary>
        Public ReadOnly Property DsSelectedCellData As DataSet
            Get
                Return m_helpCell.Table.DataSet
            End Get
        End Property

        Public Property SelectedRange As RowColumnRange
            Get
                Return m_range
            End Get
            Private Set(value As RowColumnRange)
                m_range = value
            End Set
        End Property

        ''' <summary>
        ''' Order matters: the handler is detached so loading values does not trigger write-back,
        ''' the cell list must exist before the buffer is loaded from it, and visibility comes last
        ''' because it reads the loaded DataCategory.
        ''' </summary>
        Friend Sub ManageNewRangeSelected(ByVal p_range As RowColumnRange)
            SuspendRowChangedEvent()
            SelectedRange = p_range
            ManageNewRangeSelected_FillSelectedCellsList()
            ManageNewRangeSelected_SetActiveUICellData()
            UpdateCellExtendedProperties()
            ResumeRowChangedEvent()
        End Sub

        Private Sub UpdateCellExtendedProperties()
            UpdateCellFieldVisibility()
            UpdateCellFieldDropdowns()
        End Sub

        ''' <summary>
        ''' Shows exactly one column group per category. Example: TABLE_DATA shows the related table
        ''' and field columns and hides aggregate and work order; a category other than table or
        ''' workflow shows only the aggregate option.
        ''' </summary>
        Private Sub UpdateCellFieldVisibility()
            If m_helpCell Is Nothing OrElse m_helpCell.Table Is Nothing Then
                Return
            End If

            Dim iDataCategoryType As DataCategoryType = GetDataCategoryType(m_helpCell.Values.DataCategory)
            Dim csColAggregateOption As String = m_helpCell.SchemaRef.Fn(CustomReportTemplateCell.Fields.Data_Aggregate_Option)
            Dim csColRelatedTableGUID As String = m_helpCell.SchemaRef.Fn(CustomReportTemplateCell.Fields.Related_Table_Data)
            Dim csColRelatedFieldGUID As String = m_helpCell.SchemaRef.Fn(CustomReportTemplateCell.Fields.Related_Field_Data)
            Dim csColWorkOrderFieldGUID As String = m_helpCell.SchemaRef.Fn(CustomReportTemplateCell.Fields.WorkOrderCustomFieldGUID)

            Properties.ColumnVisible(m_helpCell.Table.Columns(csColAggregateOption), True) = iDataCategoryType = DataCategoryType.UseSpecialValue
            Properties.ColumnVisible(m_helpCell.Table.Columns(csColRelatedTableGUID), True) = iDataCategoryType = DataCategoryType.UseTableAndField
            Properties.ColumnVisible(m_helpCell.Table.Columns(csColRelatedFieldGUID), True) = iDataCategoryType = DataCategoryType.UseTableAndField
            Properties.ColumnVisible(m_helpCell.Table.Columns(csColWorkOrderFieldGUID), True) = iDataCategoryType = DataCategoryType.UseWorkFlowField

        End Sub

        ''' <summary>
        ''' Creates a new manager on each call and replaces the dropdown tables in the buffer's
        ''' DataSet.
        ''' </summary>
        Private Sub UpdateCellFieldDropdowns()
            If m_helpCell Is Nothing OrElse m_helpCell.Table Is Nothing Then
                Return
            End If

            Dim managerDropdown As New CellDropdownManager(Me.UIData)
            managerDropdown.UpdateDropdowns(m_helpCell.Table.DataSet)
        End Sub

#Region "Manage Selected Class Attributes"

        ''' <summary>
        ''' Loads the buffer from the selection. The first cell is copied wholesale, and each later
        ''' cell blanks the fields where it differs. Example: FontBold values True, True and False
        ''' leave False. An empty or invalid range skips the loop, so the buffer keeps its previous
        ''' values.
        ''' </summary>
        Private Sub ManageNewRangeSelected_SetActiveUICellData()
            Dim helpCellToUse As Cell.FieldValueClass = Nothing
            Dim lstCells As List(Of Cell.FieldValueClass) = m_dictCellsInRange.ToList

            Dim cellCurrent As Cell.FieldValueClass
            For Each cellCurrent In lstCells
                If helpCellToUse Is Nothing Then
                    helpCellToUse = cellCurrent
                    CopyAllCellValues(helpCellToUse, m_helpCell.Values)
                Else
                    EraseNonMatchingCommonCellData(cellCurrent, m_helpCell.Values)
                End If
            Next

            ' Makes the loaded values the Original version, so ManageCellRowDataChanged can detect
            ' edits by comparing Original with Current.
            m_helpCell.CurrentRow.AcceptChanges()
        End Sub


        ''' <summary>
        ''' Copies identity GUIDs, borders, data settings and font settings. Border styles are not
        ''' compared in EraseNonMatchingCommonCellData, so with several cells the buffer shows the
        ''' first cell's borders.
        ''' </summary>
        Private Sub CopyAllCellValues(ByVal sourceCellData As Cell.FieldValueClass, ByVal destData As Cell.FieldValueClass)
            With destData
                .GUID = sourceCellData.GUID
                .ColumnGUID = sourceCellData.ColumnGUID
                .RowGUID = sourceCellData.RowGUID
                .BottomBorderStyle = sourceCellData.BottomBorderStyle
                .CellText = sourceCellData.CellText
                .CustomReportTemplateGUID = sourceCellData.CustomReportTemplateGUID
                .RelatedFieldData = sourceCellData.RelatedFieldData
                .RelatedTableData = sourceCellData.RelatedTableData
                .RightBorderStyle = sourceCellData.RightBorderStyle
                .WorkOrderCustomFieldGUID = sourceCellData.WorkOrderCustomFieldGUID

                .DataAggregateOption = sourceCellData.DataAggregateOption
                .DataCategory = sourceCellData.DataCategory
                .DataPosition = sourceCellData.DataPosition
                .SpecialDataValue = sourceCellData.SpecialDataValue
                .MultiplyBy = sourceCellData.MultiplyBy

                .FontSize = sourceCellData.FontSize
                .FontBold = sourceCellData.FontBold
                .FontUnderline = sourceCellData.FontUnderline
                .FontItalic = sourceCellData.FontItalic
                .WrapText = sourceCellData.WrapText
            End With
        End Sub

        ''' <summary>
        ''' Identity GUIDs are always cleared, because several cells share the buffer. Every other
        ''' field falls back to a fixed value when it differs, for example MultiplyBy 1 or FontSize
        ''' 8. Comparison is against the buffer's running value, so a field already reset stays at
        ''' its fallback unless a later cell matches it.
        ''' </summary>
        Private Sub EraseNonMatchingCommonCellData(ByVal sourceCellData As Cell.FieldValueClass, ByVal destData As Cell.FieldValueClass)
            destData.GUID = Guid.Empty
            destData.RowGUID = Guid.Empty
            destData.ColumnGUID = Guid.Empty

            If Not destData.CellText = sourceCellData.CellText Then
                destData.CellText = String.Empty
            End If

            If Not destData.CustomReportTemplateGUID = sourceCellData.CustomReportTemplateGUID Then
                destData.CustomReportTemplateGUID = Guid.Empty
            End If


            ' A different related table also clears the field, because the field belongs to its
            ' table.
            If Not destData.RelatedTableData = sourceCellData.RelatedTableData Then
                destData.RelatedTableData = String.Empty
                destData.RelatedFieldData = String.Empty
            Else
                If Not destData.RelatedFieldData = sourceCellData.RelatedFieldData Then
                    destData.RelatedFieldData = String.Empty
                End If
            End If


            If Not destData.WorkOrderCustomFieldGUID = sourceCellData.WorkOrderCustomFieldGUID Then
                destData.WorkOrderCustomFieldGUID = Guid.Empty
            End If


            If Not destData.DataAggregateOption = sourceCellData.DataAggregateOption Then
                destData.DataAggregateOption = CustomReportTemplateCell.DataAggregateOption.None
            End If

            If Not destData.DataCategory = sourceCellData.DataCategory Then
                destData.DataCategory = CustomReportTemplateCell.DataCategoryValues.TABLE_DATA
            End If

            If Not destData.DataPosition = sourceCellData.DataPosition Then
                destData.DataPosition = CustomReportTemplateCell.DataPosition.After_Text
            End If


            If Not destData.SpecialDataValue = sourceCellData.SpecialDataValue Then
                destData.SpecialDataValue = CustomReportTemplateCell.SpecialReportInformationFields.None
            End If

            If Not destData.MultiplyBy = sourceCellData.MultiplyBy Then
                destData.MultiplyBy = 1
            End If

            If Not destData.FontSize = sourceCellData.FontSize Then
                destData.FontSize = 8
            End If

            If Not destData.FontBold = sourceCellData.FontBold Then
                destData.FontBold = False
            End If

            If Not destData.FontUnderline = sourceCellData.FontUnderline Then
                destData.FontUnderline = False
            End If

            If Not destData.FontItalic = sourceCellData.FontItalic Then
                destData.FontItalic = False
            End If

            If Not destData.WrapText = sourceCellData.WrapText Then
                destData.WrapText = False
            End If
        End Sub

        ''' <summary>
        ''' Valid only when a range has been set and that range reports itself valid.
        ''' </summary>
        Private ReadOnly Property SelectedRangeIsValid As Boolean
            Get
                If SelectedRange Is Nothing Then
                    Return False
                End If

                Return SelectedRange.IsValid
            End Get
        End Property

        ''' <summary>
        ''' Starts a fresh dictionary, so an invalid range leaves the selection empty. Row and
        ''' column bounds are inclusive. Positions with a stored cell use it, grid positions without
        ''' one get a new cell, and positions with neither are skipped.
        ''' </summary>
        Private Sub ManageNewRangeSelected_FillSelectedCellsList()
            m_dictCellsInRange = New DictionarySelectedCells

            If SelectedRangeIsValid Then
                Dim managerCell As CellLookupManager = RawData.GetCellLookupManager
                Dim rowNumberStart As Short = SelectedRange.TopRow
                Dim rowNumberEnd As Short = SelectedRange.BottomRow
                Dim colIndexStart As Short
                Dim colIndexEnd As Short
                Dim iRow As Short
                Dim iCol As Short

                For iRow = rowNumberStart To rowNumberEnd
                    colIndexStart = SelectedRange.LeftCol
                    colIndexEnd = SelectedRange.RightCol
                    For iCol = colIndexStart To colIndexEnd
                        If managerCell.CellExists(iRow, iCol) Then
                            m_dictCellsInRange.AddCell(iRow, iCol, managerCell.CellValue(iRow, iCol))
                        ElseIf managerCell.GridLocationExists(iRow, iCol) Then
                            ' A new cell may be detached from the raw table; it is added only when
                            ' an edit is written to it.
                            m_dictCellsInRange.AddCell(iRow, iCol, managerCell.NewCell(iRow, iCol))
                        End If
                    Next
                Next

            End If
        End Sub

#End Region

        ''' <summary>
        ''' Not counted or nested: a single resume reattaches the handler however many times suspend
        ''' ran.
        ''' </summary>
        Private Sub SuspendRowChangedEvent()
            m_dtSelectedCell = Nothing
        End Sub

        Private Sub ResumeRowChangedEvent()
            m_dtSelectedCell = m_helpCell.Table
        End Sub

        Private Sub m_dtSelectedCell_RowChanged(sender As Object, e As DataRowChangeEventArgs) Handles m_dtSelectedCell.RowChanged
            ManageCellRowDataChanged()
        End Sub

        ''' <summary>
        ''' Any value other than TABLE_DATA or WORK_FLOW_CUSTOM_FIELD_DATA, including unknown ones,
        ''' maps to UseSpecialValue.
        ''' </summary>
        Private Function GetDataCategoryType(ByVal dataCategory As Byte) As DataCategoryType
            Select Case dataCategory
                Case CustomReportTemplateCell.DataCategoryValues.TABLE_DATA
                    Return DataCategoryType.UseTableAndField
                Case CustomReportTemplateCell.DataCategoryValues.WORK_FLOW_CUSTOM_FIELD_DATA
                    Return DataCategoryType.UseWorkFlowField
                Case Else
                    Return DataCategoryType.UseSpecialValue
            End Select
        End Function

        ''' <summary>
        ''' Writes buffer edits to every selected cell. Without a valid range it returns early and
        ''' skips AcceptChanges, so the edit stays pending in the buffer. Columns are compared by
        ''' ToString, so DBNull and an empty string count as equal, and hidden columns are ignored.
        ''' Example: setting FontBold True on a 2x2 selection copies FontBold to all four cells.
        ''' </summary>
        Private Sub ManageCellRowDataChanged()
            If Not SelectedRangeIsValid Then
                Return
            End If

            SuspendRowChangedEvent()

            Dim cellChangedDropdowns As Boolean = False

            Dim lstChangedDataColumn As New List(Of DataColumn)
            Dim lstCellData As List(Of Cell.FieldValueClass) = m_dictCellsInRange.ToList

            Dim changedCellColumn As DataColumn
            For Each changedCellColumn In m_helpCell.Table.Columns
                If Properties.ColumnVisible(changedCellColumn, True) = False Then
                    'do nothing
                ElseIf Not m_helpCell.CurrentRow(changedCellColumn, DataRowVersion.Original).ToString = m_helpCell.CurrentRow(changedCellColumn, DataRowVersion.Current).ToString Then
                    ManageCellRowDataChanged_AddColumnToCheckList(lstChangedDataColumn, changedCellColumn)

                    ' A new special value resets the aggregate option and clears the table, field
                    ' and workflow columns. Those columns are queued for write-back even when
                    ' hidden.
                    If changedCellColumn.ColumnName = m_helpCell.SchemaRef.Fn(CustomReportTemplateCell.Fields.Special_Data_Value) Then
                        cellChangedDropdowns = True
                        Dim csColAggregateOption As String = m_helpCell.SchemaRef.Fn(CustomReportTemplateCell.Fields.Data_Aggregate_Option)
                        ManageCellRowDataChanged_UpdateColumnByName(csColAggregateOption, CByte(CustomReportTemplateCell.DataAggregateOption.None), lstChangedDataColumn)

                        Dim csColRelatedTableGUID As String = m_helpCell.SchemaRef.Fn(CustomReportTemplateCell.Fields.Related_Table_Data)
                        ManageCellRowDataChanged_UpdateColumnByName(csColRelatedTableGUID, DBNull.Value, lstChangedDataColumn)

                        Dim csColRelatedFieldGUID As String = m_helpCell.SchemaRef.Fn(CustomReportTemplateCell.Fields.Related_Field_Data)
                        ManageCellRowDataChanged_UpdateColumnByName(csColRelatedFieldGUID, DBNull.Value, lstChangedDataColumn)

                        Dim csColWorkOrderFieldGUID As String = m_helpCell.SchemaRef.Fn(CustomReportTemplateCell.Fields.WorkOrderCustomFieldGUID)
                        ManageCellRowDataChanged_UpdateColumnByName(csColWorkOrderFieldGUID, DBNull.Value, lstChangedDataColumn)
                    ElseIf changedCellColumn.ColumnName = m_helpCell.SchemaRef.Fn(CustomReportTemplateCell.Fields.Related_Table_Data) Then
                        'when the table changes, we also want to reset the related field guid
                        cellChangedDropdowns = True
                        Dim csColRelatedFieldGUID As String = m_helpCell.SchemaRef.Fn(CustomReportTemplateCell.Fields.Related_Field_Data)
                        ManageCellRowDataChanged_UpdateColumnByName(csColRelatedFieldGUID, DBNull.Value, lstChangedDataColumn)
                    End If

                End If
            Next

            Dim colChanged As DataColumn
            Dim cellCurrent As Cell.FieldValueClass
            For Each colChanged In lstChangedDataColumn

                For Each cellCurrent In lstCellData
                    ' Copying by ordinal works because the buffer was cloned from the raw cell
                    ' table, so column positions match.
                    cellCurrent.DataRow.Item(colChanged.Ordinal) = m_helpCell.CurrentRow(colChanged, DataRowVersion.Current)

                    ' After it is added the row is no longer detached, so each new cell is added
                    ' once even when several columns change.
                    If cellCurrent.DataRow.RowState = DataRowState.Detached Then
                        AddSelectedCellToTable(cellCurrent)
                    End If
                Next
            Next

            ' Sets the new values as the baseline, so the next edit is compared against them.
            m_helpCell.CurrentRow.AcceptChanges()
            ResumeRowChangedEvent()

            If cellChangedDropdowns Then
                UpdateCellExtendedProperties()
                RaiseEvent CellDropdownsChanged(Me, New EventArgs)
            End If


            RaiseEvent CellDataChanged(Me, New EventArgs)
        End Sub


        ''' <summary>
        ''' Runs while the handler is detached, so writing to the buffer row here does not re-enter
        ''' ManageCellRowDataChanged.
        ''' </summary>
        Private Sub ManageCellRowDataChanged_UpdateColumnByName(ByVal columnName As String, ByVal value As Object, ByVal lstChangedCellColumns As List(Of DataColumn))
            Dim cellColumn As DataColumn
            cellColumn = m_helpCell.Table.Columns(columnName)
            m_helpCell.CurrentRow(cellColumn) = value
            If Not lstChangedCellColumns.Contains(cellColumn) Then
                lstChangedCellColumns.Add(cellColumn)
            End If
        End Sub

        Private Sub ManageCellRowDataChanged_AddColumnToCheckList(ByVal lstChangedCellColumns As List(Of DataColumn), ByVal dcCell As DataColumn)
            If Not lstChangedCellColumns.Contains(dcCell) Then
                lstChangedCellColumns.Add(dcCell)
            End If
        End Sub

#Region "Access Methods to Data in dtSelectedCell"

        Friend ReadOnly Property CellValueInTable As Cell.FieldValueClass
            Get
                Return m_helpCell.Values
            End Get
        End Property

        ''' <summary>
        ''' Default indexer, so a caller can test a position in the selection by row and column.
        ''' </summary>
        Default Friend ReadOnly Property CellExistsInSelection(ByVal rowIndex As Short, ByVal colIndex As Short) As Boolean
            Get
                Return m_dictCellsInRange.CellExists(rowIndex, colIndex)
            End Get
        End Property

        Friend ReadOnly Property CellValueInSelection(ByVal rowIndex As Short, ByVal colIndex As Short) As Cell.FieldValueClass
            Get
                Return m_dictCellsInRange.CellValue(rowIndex, colIndex)
            End Get
        End Property

        ''' <summary>
        ''' The cell at the top left of the selection: the one selected cell when the range is a
        ''' single cell. Throws KeyNotFoundException when no cell is selected there.
        ''' </summary>
        Friend ReadOnly Property SingleCellSelected As Cell.FieldValueClass
            Get
                Return CellValueInSelection(CShort(SelectedRange.TopRow), CShort(SelectedRange.LeftCol))
            End Get
        End Property

        ''' <summary>
        ''' Throws if no selected cell is at the position; a cell already in the raw table is left
        ''' alone, so repeated calls do no harm.
        ''' </summary>
        Friend Sub AddSelectedCellToTableIfDetached(ByVal rowIndex As Short, ByVal colIndex As Short)
            Dim cv As Cell.FieldValueClass = CellValueInSelection(rowIndex, colIndex)
            If cv Is Nothing Then
                Throw New ArgumentOutOfRangeException("No selected cell exists at row " & rowIndex.ToString & ", column " & colIndex.ToString)
            End If

            If cv.DataRow.RowState = DataRowState.Detached Then
                AddSelectedCellToTable(cv)
            End If
        End Sub

        ''' <summary>
        ''' Adds the row to the raw cell table, not to the edit buffer.
        ''' </summary>
        Private Sub AddSelectedCellToTable(ByVal cellValue As Cell.FieldValueClass)
            RawData.DtCell.Rows.Add(cellValue.DataRow)
        End Sub


#End Region


#Region "IDisposable Support"

        Private disposedValue As Boolean = False        ' To detect redundant calls

        ' IDisposable
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            ' Disposal only detaches the RowChanged handler. The flag is set whether or not
            ' disposing is True.
            If Not Me.disposedValue Then
                If disposing Then
                    Me.SuspendRowChangedEvent()
                End If
            End If
            Me.disposedValue = True
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region

    End Class
End Namespace
