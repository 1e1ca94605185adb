Option Strict On
Option Explicit On
Imports Infragistics.Win.UltraWinGrid
Imports Unique.CAIRS.UI.UICore.Controls
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Display
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.CoreBase.ActionBase

Namespace ControlUtilities.WinGridUtility
    Public Class UltraGridHelper

        ''' <summary>
        ''' The data system utilizes DataSet and DataRows through out the system. However
        ''' the UltraGrid can utilize ListObjects as well. If using UltraGrid.DataSource = UltraDataSource caused 
        ''' performance issues. The UltraGrid Lists are instead populated over time using GridTreeController.UniqueRowManager
        ''' objects instead. GridTreeController.UniqueRowManager.IterateiveLoadUIDataRow populates the List from a Datatable
        ''' </summary>
        ''' <param name="gridRow"></param>
        ''' <param name="throwExceptionOnFailure"></param>
        ''' <returns></returns>
        Public Shared Function GridRowRelatedDataRow( _
            ByVal gridRow As UltraGridRow, _
            Optional ByVal throwExceptionOnFailure As Boolean = True) As DataRow

            ' Called for its side effect: the row manager held in the "Unique.Row.Manager" cell is
            ' linked to this grid row before the list object is read. The returned manager is not
            ' used here.
            CAIRS.ControlUtilities.WinGridUtility.UltraGridHelper.TryRelateGridRowToTreeControllerRowManager(gridRow)

            ' A row with no list object returns Nothing even when throwExceptionOnFailure is True.
            If gridRow.ListObject Is Nothing Then Return Nothing

            Return ListObjectRelatedDataRow(gridRow.ListObject, throwExceptionOnFailure)

        End Function

        ''' <summary>
        ''' Returns Nothing when the row is Nothing or disposed, when it has no "Unique.Row.Manager"
        ''' cell, or when that cell's value is not a UniqueRowManager. Disposed is checked before
        ''' Cells is touched.
        ''' </summary>
        Public Shared Function TryRelateGridRowToTreeControllerRowManager(ByVal gridRow As UltraGridRow) As GridTreeController.UniqueRowManager
            Dim rowManager As GridTreeController.UniqueRowManager = Nothing
            If gridRow IsNot Nothing _
            AndAlso gridRow.Disposed = False Then
                If gridRow.Cells.Exists("Unique.Row.Manager") Then
                    rowManager = TryCast(gridRow.Cells("Unique.Row.Manager").Value, GridTreeController.UniqueRowManager)
                End If
            End If
            If rowManager IsNot Nothing Then
                rowManager.SetRelatedGridRow(gridRow)
            End If

            Return rowManager
        End Function

        ''' <summary>
        ''' Returns the literal "Empty" in every case except a printable key typed into an editable
        ''' cell that stays active and in edit mode. The value passed as ActiveCell is replaced by
        ''' the grid's ActiveCell before it is used.
        ''' </summary>
        Public Shared Function GetActiveCellColumnNameForActiveCellFromKeyPress(ByVal ActiveCell As UltraGridCell, ByVal sender As Object, ByVal e As KeyPressEventArgs) As String
            Dim gridControl As Infragistics.Win.UltraWinGrid.UltraGrid
            Dim notEmpty As String = "Empty"
            If Not TypeOf sender Is UltraGrid Then Return notEmpty
            gridControl = CType(sender, Infragistics.Win.UltraWinGrid.UltraGrid)
            If gridControl IsNot Nothing Then ActiveCell = gridControl.ActiveCell Else Return notEmpty

            'Ensures a row(or rows) exists before function is ran
            If gridControl.Rows.Count <= 0 Then Return notEmpty

            If ActiveCell IsNot Nothing _
                AndAlso ActiveCell.IsInEditMode _
                    AndAlso ActiveCell.CanEnterEditMode Then

                'If KeyPress is not a control character, otherwise the column key will have already been established upon enter edit mode
                If Not Char.IsControl(e.KeyChar) Then
                    ' EnterEditMode can move the active cell or fail to enter edit mode. The
                    ' identity and IsInEditMode test below guards against both before the key is
                    ' read.
                    gridControl.PerformAction(UltraGridAction.EnterEditMode)
                    'updates the columnKey after PerformAction(EnterEditMode)
                    If gridControl.ActiveCell Is ActiveCell AndAlso ActiveCell.IsInEditMode Then
                        notEmpty = ActiveCell.Column.Key
                    End If
                End If
            End If

            GetActiveCellColumnNameForActiveCellFromKeyPress = notEmpty
        End Function


        Public Shared Function ListObjectRelatedDataRow( _
            ByVal listObject As Object, _
            Optional ByVal throwExceptionOnFailure As Boolean = True) As DataRow


            ' An UltraDataRow with no Tag, or whose Tag is not a UniqueRowManager, falls through
            ' to the failure path below, as does any other list object type.
            If TypeOf listObject Is DataRow Then
                Return CType(listObject, DataRow)
            ElseIf TypeOf listObject Is DataRowView Then
                Return CType(listObject, DataRowView).Row
            ElseIf TypeOf listObject Is Infragistics.Win.UltraWinDataSource.UltraDataRow Then
                Dim ultraRow As Infragistics.Win.UltraWinDataSource.UltraDataRow = CType(listObject, Infragistics.Win.UltraWinDataSource.UltraDataRow)
                If ultraRow.Tag IsNot Nothing Then
                    If TypeOf ultraRow.Tag Is CAIRS.ControlUtilities.GridTreeController.UniqueRowManager Then
                        Dim rowManager As ControlUtilities.GridTreeController.UniqueRowManager = CType(ultraRow.Tag, CAIRS.ControlUtilities.GridTreeController.UniqueRowManager)
                        Return rowManager.RelatedDataRow
                    End If
                End If
            ElseIf TypeOf listObject Is Unique.CoreBase.Binding.ADONet.IFilteredRow Then
                Return CType(listObject, Unique.CoreBase.Binding.ADONet.IFilteredRow).ViewRow.Row
            End If

            If Not throwExceptionOnFailure Then Return Nothing
            Throw New Exception("Failed to find reference to related data row from list object.")
        End Function

        Public Shared Function IsControlColumn(ByVal gridCol As UltraGridColumn) As Boolean
            ' The column is matched by the simple name of its data type only, without the
            ' namespace.
            Return gridCol.DataType.Name = "ChapteredColumnType"
        End Function
        ''' <summary>
        ''' For a point in screen coordinates, find Ui element at that point on the grid.
        ''' </summary>
        ''' <param name="p_ultraGrid"></param>
        ''' <param name="mouseLocation"></param>
        ''' <param name="isScreenCoordinate"></param>
        ''' <returns></returns>
        Public Shared Function GetElementFromPoint(ByVal p_ultraGrid As Infragistics.Win.UltraWinGrid.UltraGrid, _
                                            ByVal mouseLocation As Point, _
                                            ByVal isScreenCoordinate As Boolean) As Infragistics.Win.UIElement

            Dim Point As Point
            ' ElementFromPoint expects grid client coordinates, so screen coordinates are
            ' converted first.
            If isScreenCoordinate Then
                Point = p_ultraGrid.PointToClient(mouseLocation)
            Else
                Point = mouseLocation
            End If

            Return p_ultraGrid.DisplayLayout.UIElement.ElementFromPoint(Point)
        End Function

        Public Shared Function GetColumnFromPoint(ByVal p_ultraGrid As Infragistics.Win.UltraWinGrid.UltraGrid, _
                                            ByVal mouseLocation As Point, _
                                            ByVal isScreenCoordinate As Boolean, _
                                            Optional ByVal checkParentElements As Boolean = True) As Infragistics.Win.UltraWinGrid.UltraGridColumn
            Dim elem As Infragistics.Win.UIElement = GetElementFromPoint(p_ultraGrid, mouseLocation, isScreenCoordinate)
            If elem Is Nothing Then
                Return Nothing
            Else
                ' With checkParentElements True, GetContext also searches the parent elements, so
                ' a point on a cell's inner element still finds the column. Nothing comes back
                ' when no element carries one.
                Return CType(elem.GetContext(GetType(UltraGridColumn), checkParentElements), UltraGridColumn)
            End If
        End Function

        Public Shared Function GetRowFromPoint(ByVal p_ultraGrid As Infragistics.Win.UltraWinGrid.UltraGrid, _
                                            ByVal mouseLocation As Point, _
                                            ByVal isScreenCoordinate As Boolean, _
                                            Optional ByVal checkParentElements As Boolean = True) As Infragistics.Win.UltraWinGrid.UltraGridRow
            Dim elem As Infragistics.Win.UIElement = GetElementFromPoint(p_ultraGrid, mouseLocation, isScreenCoordinate)
            If elem Is Nothing Then
                Return Nothing
            Else
                Return CType(elem.GetContext(GetType(UltraGridRow), checkParentElements), UltraGridRow)
            End If
        End Function
        ''' <summary>
        ''' Returns whether the cell is in edit mode.
        ''' </summary>
        ''' <param name="gridCell"></param>
        ''' <returns></returns>
        Public Shared Function GridCellInEditMode(ByVal gridCell As UltraGridCell) As Boolean
            If gridCell Is Nothing Then Return False
            ' A cell whose column is not AllowEdit reports False even while IsInEditMode is True.
            If gridCell.Column.CellActivation <> Activation.AllowEdit Then Return False
            Return gridCell.IsInEditMode
        End Function

        ''' <summary>
        ''' Acts only when there is no active cell and either alwaysSetFocusToCell is True or no row
        ''' is active. The template add row is used only when there are no rows and the band allows
        ''' adding. The first cell that is not hidden and not NoEdit becomes active, so ActivateOnly
        ''' and Disabled cells can be chosen.
        ''' </summary>
        Public Shared Sub TrySetFirstActiveCell( _
        ByVal grd As UltraGrid, _
            ByVal alwaysSetFocusToCell As Boolean)
            ' Any exception ends the routine without reaching the caller, and the active row may
            ' already have been changed by then.
            Try
                If grd.IsDisposed Then Exit Sub
                If grd.DataSource Is Nothing Then Exit Sub
                If grd.ActiveCell Is Nothing _
                    AndAlso (alwaysSetFocusToCell _
                             OrElse grd.ActiveRow Is Nothing) Then
                    Dim firstRow As UltraGridRow = Nothing
                    If grd.Rows.Count > 0 Then
                        firstRow = grd.Rows(0)
                    ElseIf grd.Rows.TemplateAddRow IsNot Nothing Then

                        If grd.Rows.Band.Override.AllowAddNew <> AllowAddNew.No Then
                            firstRow = grd.Rows.TemplateAddRow
                        End If
                    End If

                    If firstRow IsNot Nothing Then
                        grd.ActiveRow = firstRow
                        With grd.DisplayLayout.Override
                            Dim cell As UltraGridCell
                            For Each cell In firstRow.Cells
                                If cell.Column.Hidden = False Then
                                    If cell.Activation <> Activation.NoEdit Then
                                        grd.ActiveCell = cell
                                        Exit For
                                    End If
                                End If
                            Next
                        End With
                    End If
                End If
            Catch ex As Exception

            End Try
        End Sub
        ''' <summary>
        ''' For particularity large tables containing drop down lists, 
        ''' the dataset may not have every value contained in the tables.
        ''' This could happend when one list controls another list. So, a user
        ''' would have to select one value, then select a second value. The second 
        ''' list may not have contained value for a row that the user was interested in
        ''' updating. Instead of the user having to find a way to re-add the currently
        ''' selected second value to their second list, this function can append the missing value
        ''' to their dataset so they don't lose their original row.
        ''' This function will update the datasource that drives the UltraGrid
        ''' </summary>
        ''' <param name="ds"></param>
        ''' <param name="uGrid"></param>
        ''' <remarks></remarks>
        Public Shared Sub PopulateMissingDropDownValuesFromUltraGridToDataSet(ByRef ds As DataSet, ByVal uGrid As Infragistics.Win.UltraWinGrid.UltraGrid)
            'What we don't want to see is null becoming
            AllowNullForDropDownTables(ds)

            ' Nulls are allowed first because AddDataRow fills only ValueKEY and DataVALUE. Any
            ' other non-nullable column in a drop-down table would make Rows.Add throw.
            DoPopulateMissingDropDownValues_UltraGridRows(ds, Unique.CAIRS.Common.DropDownLookupHelper.GetDropDownDataViewDictionaryFromDataSet(ds), uGrid.Rows)
        End Sub

        Private Shared Sub AllowNullForDropDownTables(ByRef ds As DataSet)
            Dim dt As DataTable
            Dim dc As DataColumn
            For Each dt In ds.Tables
                ' Drop-down tables are recognised by the prefix DropDownTableName returns for an
                ' empty key. Every column of a matching table is made nullable.
                If dt.TableName.StartsWith(Properties.DropDownTableName(String.Empty)) Then
                    For Each dc In dt.Columns
                        dc.AllowDBNull = True
                    Next
                End If
            Next

        End Sub

        Private Shared Sub DoPopulateMissingDropDownValues_UltraGridRows(ByRef ds As DataSet, ByVal dictDV As Dictionary(Of String, DataView), ByVal p_uRows As Infragistics.Win.UltraWinGrid.RowsCollection)
            Dim uGridHelper As New UltraGridHelper
            If p_uRows Is Nothing Then Exit Sub
            Dim uRow As UltraGridRow
            For Each uRow In p_uRows

                If uRow.ListObject Is Nothing Then
                    'New Row that is not yet bound to a datatable row'
                    'anything currently display will be saved after all

                    Continue For
                End If

                Dim uDataRow As Infragistics.Win.UltraWinDataSource.UltraDataRow = TryCast(uRow.ListObject, Infragistics.Win.UltraWinDataSource.UltraDataRow)
                ' An UltraDataRow without a Tag has no row manager, so no DataRow can be found for
                ' it.
                If uDataRow IsNot Nothing AndAlso uDataRow.Tag Is Nothing Then
                    Continue For
                End If

                ' False is passed so that rows whose list object cannot be mapped are skipped
                ' instead of throwing.
                Dim dRow As DataRow = UltraGridHelper.GridRowRelatedDataRow(uRow, False)
                If dRow Is Nothing Then Continue For
                Dim dTable As DataTable = dRow.Table

                Dim gCell As UltraGridCell
                For Each gCell In uRow.Cells
                    Dim dCol As DataColumn = dTable.Columns(gCell.Column.Key)
                    If dCol Is Nothing Then Continue For
                    ' Columns that Properties.ColumnVisible reports as not visible are skipped. Only
                    ' the visible columns are checked against their drop-down list.
                    If Not Properties.ColumnVisible(dCol, True) Then Continue For
                    'Seach the dropdown dv for current value
                    Dim dv As DataView = Nothing
                    Dim ValueListTableName As String = Properties.DropDownTableName(gCell.Column.Key)
                    If dictDV.TryGetValue(ValueListTableName, dv) Then
                        ' DataView.Find searches on the view's Sort key, so each view in the
                        ' dictionary must be sorted on the value column. -1 means the value is
                        ' absent.
                        Dim index As Integer = dv.Find(gCell.Value)
                        If index = -1 Then
                            'Cell value is not contained with the dataview, that would be searched to populate the dropdown
                            'Add the row to the dataset if necessary
                            If gCell.Value IsNot DBNull.Value _
                            AndAlso StringManip.ObjectToString(gCell.Text) = String.Empty Then
                                ' When the cell has a value but no display text, the text is
                                ' looked up through the DropdownSearch. Otherwise the cell's own
                                ' value and text form the new entry.
                                AddDataRowByCellValue(gCell, ds, gCell.Value)
                            Else
                                AddDataRow(ds.Tables(ValueListTableName), gCell.Value, gCell.Text)
                            End If
                            'Cells will pull a EditOriginalValue, lets check if it has value and needs to be added    
                            'Compare cell origional value with dropdown Dataview table
                            If gCell.OriginalValue IsNot Nothing Then
                                ' The value the cell held before editing is added too when it is
                                ' absent from the view. It is looked up through the drop-down
                                ' search.
                                index = dv.Find(gCell.OriginalValue)
                                If index = -1 Then
                                    'Cell value is not contained with the dataview, that would be searched to populate the dropdown
                                    'Add the row to the dataset if necessary
                                    AddDataRowByCellValue(gCell, ds, gCell.OriginalValue)
                                End If
                            End If

                        End If
                    End If

                Next

                If uRow.ChildBands IsNot Nothing Then
                    For Each cBand As UltraGridChildBand In uRow.ChildBands
                        If cBand.Rows IsNot Nothing AndAlso cBand.Rows.Count > 0 Then
                            ' Child bands are walked recursively with the same dataset and
                            ' dictionary. Bands with no rows are not entered.
                            DoPopulateMissingDropDownValues_UltraGridRows(ds, dictDV, cBand.Rows)
                        End If
                    Next
                End If

            Next
        End Sub

        ''' <summary>
        ''' This event will go through the dataset and convert all dates
        ''' to be of a 11:59:59pm time if none has been specified.
        ''' We do this so any pair of start dates and end dates can be used together.
        ''' Since the start date will usually be 12:00am, but the end date would otherwise
        ''' be 12:00am also, and would cause only those times to be considered which would be only
        ''' a fraction of the entire end date. 
        ''' This function appends the end of day time to dates so searches will be all inclusive of the end date.
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Friend Shared Sub AppendEndOfDayTimeBeforeUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinDataSource.CellDataUpdatingEventArgs)
            ' Only values that convert to a date and sit exactly at midnight change. Midnight
            ' becomes 23:59:59.000 of the same day. 00:00:01 is left as is, and 23:59:59.5 on the
            ' end day still falls after the new value.
            Dim dt As DateTime? = ConvHelper.TryDate(e.NewValue)
            If dt IsNot Nothing Then
                Dim dtD As DateTime = dt.Value.Date
                If dt.Value = dtD Then
                    'Append End of day
                    Dim dtEndOfDay As DateTime = dtD.AddDays(1).AddSeconds(-1)
                    e.NewValue = dtEndOfDay
                End If
            End If
        End Sub
        ''' <summary>
        ''' Function searches the uCell.ValueListResolved for the cell.Value and displayed
        ''' If the is found then it will be added to the dataset
        ''' </summary>
        ''' <param name="uCell"></param>
        ''' <param name="ds"></param>
        ''' <param name="displayText"></param>
        ''' <remarks></remarks>
        Private Shared Sub AddDataRowByCellValue(ByVal uCell As UltraGridCell, ByRef ds As DataSet, ByVal displayText As Object)
            ' Only DropdownSearch value lists can resolve a value; any other list adds nothing.
            ' displayText is searched as ValueKEY and stored as the key. The display text comes
            ' from DataVALUE of the first row found.
            Dim dds As DropdownSearch = TryCast(uCell.ValueListResolved, DropdownSearch)
            If dds IsNot Nothing Then
                Dim searchgroup As New Group
                searchgroup.AddItemToSearch(New [Item]("ValueKEY", "=", displayText, DbType.Object, "", SimpleSqlFunctionType.NONE))
                Dim dt As DataTable = dds.Search(searchgroup)
                If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                    AddDataRow(ds.Tables(Properties.DropDownTableName(uCell.Column.Key)), displayText, dt.Rows(0)("DataVALUE"))
                End If
            End If
        End Sub
        ''' <summary>
        ''' Function will add the key value pair to the dataset
        ''' </summary>
        ''' <param name="dt"></param>
        ''' <param name="key"></param>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Private Shared Sub AddDataRow(ByRef dt As DataTable, ByVal key As Object, ByVal value As Object)
            ' value must not be Nothing, because value.GetType is called on it.
            If key Is DBNull.Value Then Exit Sub
            'Append New Row
            With dt
                Dim dr As DataRow = .NewRow()
                Dim dc As Type = dt.Columns("DataVALUE").DataType
                ' Only Integer and String columns get a conversion. CInt throws on non-numeric
                ' text and rounds halves to even: 2.5 gives 2, 3.5 gives 4.
                If dc IsNot value.GetType Then
                    If dc Is GetType(Integer) Then
                        value = CInt(value)
                    ElseIf dc Is GetType(String) Then
                        value = StringManip.ObjectToString(value)
                    End If
                End If
                dr("ValueKEY") = key
                dr("DataVALUE") = value
                .Rows.Add(dr)
                ' AcceptChanges marks the new row Unchanged, so a later GetChanges does not pick
                ' it up as Added. It also accepts every other pending change in this table.
                .AcceptChanges()
            End With
        End Sub

        ''' <summary>
        ''' Subs utilized to create model for saving model to database
        ''' When all models are aggregated, this creates the model tree
        ''' with the desired tables. Some maybe deep and raw xml is not so convinient for someone 
        ''' to read
        ''' </summary>
        ''' <param name="dsData"></param>
        ''' <param name="grdData"></param>
        ''' <param name="actionSet"></param>
        ''' <param name="modelFromLoad"></param>
        ''' <remarks></remarks>
        Public Shared Function CreateMultiActionSaveModelStateForChanges(ByVal dsData As DataSet, ByVal grdData As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal actionSet As IActionBasic, ByVal modelFromLoad As ModelState) As ModelState
            ' Modified, added and deleted rows each become a child model, in that order. Nothing
            ' is returned when none of the three has rows. GetChanges returns copies, so drop-down
            ' rows appended during the save go into those copies, not into dsData.
            Dim modelToSave As ModelState = New ModelState("Maintenance.PerformMultipleActions")
            CreateMultiActionSaveModelState_CreateModelIfNeeded(modelToSave, dsData.GetChanges(DataRowState.Modified), grdData, actionSet.UpdateKey, modelFromLoad)
            CreateMultiActionSaveModelState_CreateModelIfNeeded(modelToSave, dsData.GetChanges(DataRowState.Added), grdData, actionSet.InsertKey, modelFromLoad)
            CreateMultiActionSaveModelState_CreateModelIfNeeded(modelToSave, dsData.GetChanges(DataRowState.Deleted), grdData, actionSet.DeleteKey, modelFromLoad)

            If modelToSave.ModelList.Count = 0 Then Return Nothing

            Return modelToSave
        End Function

        Private Shared Sub CreateMultiActionSaveModelState_CreateModelIfNeeded(ByVal masterModel As ModelState, ByVal dsChanges As DataSet, ByVal grdData As UltraGrid, ByVal actionKey As String, ByVal modelFromLoad As ModelState)
            If Not ADOMod.IsDatasetWithRows(dsChanges) Then Exit Sub
            ' The whole grid is walked once for each change set that has rows.
            PopulateMissingDropDownValuesFromUltraGridToDataSet(dsChanges, grdData)
            Dim mdlChanges As New ModelState(actionKey)
            mdlChanges.HashTable.Add("DataSet", dsChanges)

            ' The load-on-demand display key from the load model is passed on to each change
            ' model.
            If modelFromLoad.HashTable.Contains("LoadOnDemand_DisplayKeyForSave") Then
                Dim newDisplayKey As Object = modelFromLoad.HashTable("LoadOnDemand_DisplayKeyForSave")
                mdlChanges.HashTable.Add("LoadOnDemand_DisplayKeyForSave", newDisplayKey)
            End If
            masterModel.ModelList.Add(mdlChanges)
        End Sub

        ''' <summary>
        ''' UltraGrids capture the active row different depending whether a cell is active or a row is active
        ''' to prevent bugs where we forget to check the active cell to get the related row, and instead
        ''' just query the active row this function should always fire off correctly.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared ReadOnly Property ActiveRow(ByVal uGrid As Infragistics.Win.UltraWinGrid.UltraGrid) As Infragistics.Win.UltraWinGrid.UltraGridRow
            Get
                ' ActiveCell takes precedence over ActiveRow here. GetActiveRow below prefers
                ' ActiveRow.
                If uGrid.ActiveCell IsNot Nothing Then
                    Return uGrid.ActiveCell.Row
                ElseIf uGrid.ActiveRow IsNot Nothing Then
                    Return uGrid.ActiveRow
                End If

                Return Nothing
            End Get
        End Property
        ''' <summary>
        ''' If the user has clicked precisely on a cell, this action will copy the active cell's value
        ''' otherwise this function will find the row that has focus, and copy the entire row.
        ''' </summary>
        ''' <param name="uGrid"></param>
        ''' <remarks></remarks>
        Public Shared Sub CopyActiveCellOrRow(ByVal uGrid As UltraGrid)


            ' The clipboard is cleared before the Try, so a failure while copying leaves it empty.
            System.Windows.Forms.Clipboard.Clear()
            Try
                Dim cell = uGrid.ActiveCell
                ' A cell with empty text falls through to copying the whole active row.
                If cell IsNot Nothing AndAlso String.IsNullOrEmpty(cell.Text) = False Then
                    Dim s = cell.Text
                    System.Windows.Forms.Clipboard.SetText(s)
                Else
                    Dim row = uGrid.ActiveRow
                    If row IsNot Nothing Then
                        Dim s As String = String.Empty
                        For Each c As UltraGridColumn In row.Band.Columns
                            If c.Hidden = True Then
                                'don't copy text from hidden column
                                Continue For
                            End If
                            ' Every visible column in band order is followed by a tab, including
                            ' the last, so the copied row text always ends with a tab.
                            s = s & row.GetCellText(c) & vbTab


                        Next
                        System.Windows.Forms.Clipboard.SetText(s)
                    End If
                End If

            Catch ex As Exception
                ' Only the message of the caught exception is carried into the new exception.
                Throw New ApplicationException("Failed to copy " & ex.Message)
            End Try
        End Sub


        ''' <summary>
        ''' Instance member. It prefers ActiveRow and falls back to the active cell's row, the
        ''' opposite order from the shared ActiveRow property.
        ''' </summary>
        Public Function GetActiveRow(ByVal uGrid As Infragistics.Win.UltraWinGrid.UltraGrid) As Infragistics.Win.UltraWinGrid.UltraGridRow
            Dim uRow As Infragistics.Win.UltraWinGrid.UltraGridRow = uGrid.ActiveRow
            If uRow Is Nothing Then
                Dim uCell As UltraGridCell = uGrid.ActiveCell
                If uCell IsNot Nothing Then
                    uRow = uCell.Row
                End If
            End If
            Return uRow
        End Function


    End Class
End Namespace
