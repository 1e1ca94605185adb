Imports CAIRS.Dialogs
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports System.ComponentModel
Imports System.Drawing
Imports Unique.Utilities

Namespace ControlUtilities.GridTreeController
Partial Public Class UniqueGridTreeController
    Inherits Unique.Utilities.BaseClass.DisposableBase

#Region "Base Grid Events"

#Region "GridEvents"

    '===============================================================================
    'This method is used to set the characteristics of the row to be updated before
    '  hitting the entry or tab keys.
    Private Sub m_ultraGridControl_BeforeCellActivate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CancelableCellEventArgs) Handles m_ultraGridControl.BeforeCellActivate
        '---------------------------------------------------------------------------------

        Dim rowMgr As UniqueRowManager = Me.RelateUltraGridRowToRowManager(e.Cell.Row)
        ' rowMgr may be Nothing here. Subscribers receive it as it is.
        Dim cArgs As UniqueGridTreeController.BeforeCellActivateEventArgs = New BeforeCellActivateEventArgs(e, rowMgr)
        RaiseEvent BeforeCellActive(sender, cArgs)

        ' In single-row select mode the row manager's BeforeCellActivate is never called. The
        ' BeforeCellActive event above is still raised in every mode.
        If m_ultraGridControl.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Single Then
            e.Cell.Row.Selected = True
            Exit Sub
        End If
        If Not rowMgr Is Nothing Then
            rowMgr.BeforeCellActivate(sender, e)
        End If

    End Sub

    Private Sub m_ultraGridControl_BeforeCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeCellUpdateEventArgs) Handles m_ultraGridControl.BeforeCellUpdate
        '--------------------------------------------------------------------------------------------------------------------------------------

        If m_ultraGridControl.DataSource Is Nothing Then Exit Sub     ' the cell update event can be fired during a postback to the server. Data source is not set, value will be null. 

        Dim rowMgr As UniqueRowManager = Me.RelateUltraGridRowToRowManager(e.Cell.Row)

        'Add in the code to update the cell.
        If rowMgr Is Nothing Then
            ' No BeforeCellUpdate event is raised for a row without a manager.
            DisplayMessage.ShowMessage("Error referencing the row manager to the current row.  This is an internal error.  Please send the details of this error to your system administrator so that this error may be corrected in a future software release.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim cArgs As UniqueGridTreeController.BeforeCellUpdateEventArgs = New BeforeCellUpdateEventArgs(e, rowMgr)
        RaiseEvent BeforeCellUpdate(sender, cArgs)

    End Sub

    Private Sub m_ultraGridControl_BeforeRowActivate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowEventArgs) Handles m_ultraGridControl.BeforeRowActivate
        '----------------------------------------------------------------------------------------------------------------------------------------
        Dim li As Object = sender

    End Sub

    Public Event BeforeRowExpanded As BeforeRowExpandedEventHandler
    Private Sub m_ultraGridControl_BeforeRowExpanded(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CancelableRowEventArgs) Handles m_ultraGridControl.BeforeRowExpanded
        '---------------------------------------------------------------------------------------------------------------------------------------------
        ' Provides a hook for people to check the object variables and put them in the right state, just before the row is expanded. 
        RaiseEvent BeforeRowExpanded(sender, e)
    End Sub

    Private Sub m_ultraGridControl_BeforeRowsDeleted(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeRowsDeletedEventArgs) Handles m_ultraGridControl.BeforeRowsDeleted
        '--------------------------------------------------------------------------------------------------------------------------------------
        Dim row As UltraGridRow
        ' The return value is discarded. The call is made so that SetRelatedGridRow ties each
        ' row's manager to the row being deleted.
        For Each row In e.Rows
            ' Implementation actually occurs in the Row Manager class.
            Me.RelateUltraGridRowToRowManager(row)
        Next row
    End Sub

    Private Sub m_ultraGridControl_BeforeSortChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeSortChangeEventArgs) Handles m_ultraGridControl.BeforeSortChange
        '------------------------------------------------------------------------------------------------------------------------------------------------

        ' If the server side sort is not done then let the VS Grid handle the sorting on the client side / on the grid.
        If Me.UseServerSideSort = False Then Exit Sub

        ' If the row is not updateable, then do not allow sorting. This hack for #6036. Even when the data grid is not updateable, the user can sort the 
        ' data by clicking on the column which causes the Database call to get the data sorted and then allow DB to push changes. Since the grid cannot be
        ' updated in a non-updateable mode, grid sorting shoud not be allowed. 
        If e.Band.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False Or e.Band.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[Default] Then Exit Sub

        Dim relatedDataBand As ZenleMexBand = Me.PrimaryBand.GetChildBandByKey(e.Band.Key)

        ' Analyze the band that the column click event is being fired for.
        If relatedDataBand Is Nothing Then
            ' Cancelling keeps the grid from sorting on the client while server sort is in use.
            ' This covers bands with no matching ZenleMexBand, sorting disabled on the
            ' controller or the band, and an empty grid.
            e.Cancel = True
        ElseIf Not Me.AllowSort Then
            e.Cancel = True
        ElseIf Not relatedDataBand.AllowSort Then
            e.Cancel = True
        ElseIf Me.m_ultraGridControl.Rows.Count = 0 Then
            e.Cancel = True

        Else
            ' Update the sort order of the Primary column and the column that the sort was requested on.
            If e.SortedColumns.Count > 0 Then
                ' Only the first sorted column is passed. The band's sort order is updated before
                ' the unsaved-changes check, so it is already updated even when the sort is then
                ' cancelled.
                If relatedDataBand.UpdateSortOrder(e.SortedColumns(0), True) Then

                    '=========================================================================================
                    ' If there are any changes then cancel the sort so they can be saved before sorting occurs
                    '=========================================================================================
                    If Me.HasChanges Then
                        DisplayMessage.ShowMessage("Please save changes before sorting.", MsgBoxStyle.Information)
                        e.Cancel = True
                    End If
                End If
            End If
        End If

    End Sub

    Public ReadOnly Property UseServerSideSort() As Boolean
        Get
            Select Case Me.GridHeaderClickAction
                Case HeaderClickAction.ExternalSortMulti, HeaderClickAction.ExternalSortSingle
                    Return True
            End Select
            Return False
        End Get
    End Property

    ''' <summary>
    ''' This reads the manager from the hidden row-manager cell. A Nothing or disposed row returns
    ''' Nothing. Every successful lookup re-points the manager at the row passed in.
    ''' </summary>
    Private Function RelateUltraGridRowToRowManager(ByVal row As Infragistics.Win.UltraWinGrid.UltraGridRow) As UniqueRowManager
        '------------------------------------------------------------------------------------------------------------------------

        '=================================================================================
        ' Relates an UltraGridRow object to an UniqueRowManager object.  First, the method
        '  reviews if this rowmanager has previously been related to this UltraGridRow.
        '=================================================================================

        Dim thisRowManager As UniqueRowManager = Nothing
        If Not row Is Nothing Then
            If Not row.Disposed Then
                thisRowManager = TryCast(row.Cells.Item(UniqueGridTreeController.mc_ColumnKeyRowManager).Value, UniqueRowManager)
            End If
        End If

        If Not thisRowManager Is Nothing Then
            thisRowManager.SetRelatedGridRow(row)
        End If
        Return thisRowManager

    End Function

    ''' <summary>
    ''' Unlike the private lookup, this checks row.Tag first and falls back to the row-manager cell.
    ''' Any exception yields Nothing, so callers must handle Nothing.
    ''' </summary>
    Public Function RowManagerForGridRow(ByVal row As UltraGridRow) As UniqueRowManager
        '------------------------------------------------------------------------------


        Try

            '===============================================================================
            ' Relates an UltraGridRow object to an UniqueRowManager object.  This is NOT to
            '  be used within this class but for use by other class outside of this class.
            '  This was necessitated by the implementation of the Report Generator window
            '  which can have several DataTables open displayed in one window.  In this
            '  instance, the grid rows have data other than that included in the screen
            '  definition class.  The operations to impact these rows need to pull the
            '  corresponding rowmanager in order to call the properties or methods within
            '  other classes.
            '================================================================================


            If row Is Nothing Then
                Return Nothing
            End If

            Dim thisRowManager As UniqueRowManager

            If TypeOf row.Tag Is UniqueRowManager Then
                thisRowManager = row.Tag

            Else
                thisRowManager = TryCast(row.Cells.Item(UniqueGridTreeController.mc_ColumnKeyRowManager).Value, UniqueRowManager)
            End If


            If Not thisRowManager Is Nothing Then
                thisRowManager.SetRelatedGridRow(row)
            End If

            Return thisRowManager

        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    Private Sub m_ultraGridControl_DoubleClickRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles m_ultraGridControl.DoubleClickRow
        '----------------------------------------------------------------------------------------------------------------------------------------

        If DirectCast(e.Row, Object) Is Nothing Then Exit Sub
        If e.Row.Disposed Then Exit Sub

        Dim rowMgr As UniqueRowManager = Me.RelateUltraGridRowToRowManager(e.Row)

        'Add in the code to update the cell.
        If rowMgr Is Nothing Then
            DisplayMessage.ShowMessage("Error referencing the row manager to the current row.  This is an internal error.  Please send the details of this error to your system administrator so that this error may be corrected in a future software release.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' Controller subscribers see the double-click before the band manager does.
        Dim cArgs As UniqueGridTreeController.DoubleClickRowEventArgs = New DoubleClickRowEventArgs(e, rowMgr)
        RaiseEvent DoubleClickRow(sender, cArgs)
        rowMgr.RelatedBand.BandManager.DoubleClickRow(sender, cArgs)


    End Sub

    Private Sub m_ultraGridControl_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles m_ultraGridControl.KeyDown
        '------------------------------------------------------------------------------------------------------------------------------------

        'Added for keyboard short-cuts
        Displays.ManageGridKeyDownEvent(Me.m_ultraGridControl, sender, e, Me.SuppressEditingKeys)

    End Sub

    Public Property SuppressEditingKeys As Boolean = False

    Private Sub m_ultraGridControl_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles m_ultraGridControl.KeyPress
        '---------------------------------------------------------------------------------------------------------------------------------------

        If Me.SuppressEditingKeys = True Then
            Exit Sub
        End If

        ' Manage the grid key press event.

        Displays.ManageGridKeyPressEvent(Me.m_ultraGridControl, sender, e)

        If m_isCheckParticularFields Then
            RaiseEvent KeypressForValidatingField(sender, e)
        End If

    End Sub

    Public Property PreventUserDelete As Boolean = False

    Private Sub m_ultraGridControl_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles m_ultraGridControl.KeyUp
        '------------------------------------------------------------------------------------------------------------------------------------

        'Added for keyboard short-cuts
        If e.KeyData = Keys.Delete Then
            If Me.PreventUserDelete = True Then Exit Sub

            ' Delete acts here only when no rows are selected. While the active cell is in edit
            ' mode, the key is left to the cell editor.
            If m_ultraGridControl.Selected.Rows.Count = 0 Then
                If Not m_ultraGridControl.ActiveCell Is Nothing Then
                    If m_ultraGridControl.ActiveCell.IsInEditMode Then
                        Exit Sub
                    End If
                End If
                If Me.DeleteSelectedRows(True) Then
                    e.Handled = True
                End If

            End If
        ElseIf e.KeyData = Keys.Insert Then

            ' Insert undeletes even when PreventUserDelete is set.
            If Me.UndeleteSelectedRows Then

                e.Handled = True
            End If

        End If

    End Sub

    Private Sub m_ultraGridControl_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles m_ultraGridControl.MouseDown
        '---------------------------------------------------------------------------------------------------------------------------------------

        If e.Button <> MouseButtons.Right Then Exit Sub 'exit if not right click

        Dim gridRowOfRightClick As UltraGridRow = Nothing
        Dim newElement As UIElement = Nothing

        'Retrieve UIElement at the Mouse Position click
        newElement = Me.m_ultraGridControl.DisplayLayout.UIElement.ElementFromPoint(e.Location)

        If Not (newElement Is Nothing) Then
            Dim rowContext As Object = newElement.GetContext(GetType(UltraGridRow))

            'Find UltraGridRow from the given point
            'Clicking on row will give Row
            'Clicking outside row e.g. empty grid will give nothing

            If TypeOf rowContext Is UltraGridRow Then
                ' Right-clicking outside any row leaves the row as Nothing. The menu is still
                ' shown, but without the delete and undelete items.
                gridRowOfRightClick = rowContext
            End If

        End If

        ShowContextMenu(e.Location, gridRowOfRightClick)
    End Sub

    Private Sub m_ultraGridControl_BeforeCellListDropDown(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CancelableCellEventArgs) Handles m_ultraGridControl.BeforeCellListDropDown
        '------------------------------------------------------------------------------------------------------------------------------------


        LoadDropdown(e.Cell)
        ' Order matters here. The exclusion below searches the grid's DataSet for the dropdown
        ' table, and that table exists only after LoadDropdown has added it.
        CustomExcludeDataDropDown(e.Cell)  ' All Exclude data for the drop down configured in the Schema objects will be done here
    End Sub

    Private Sub CustomExcludeDataDropDown(cell As UltraGridCell)
        '-----------------------------------------------------------

        Dim category As UniqueRowManager = RowManagerForGridRow(cell.Row)
        If category Is Nothing Then Exit Sub


        Dim colKey As String = cell.Column.Key
        Dim dTbl As DataTable = category.RelatedDataRow.Table
        Dim dCol As DataColumn = dTbl.Columns(colKey)
        If dCol Is Nothing Then Exit Sub

        Dim associatedTableName As String = LoadDropdown_GetAssociatedTableNameForColumn(dCol)
        Dim schema As IClsDataDefinition = Unique.CAIRS.Common.Schema.Utility.GetDataDefinition(associatedTableName)
        If schema Is Nothing Then Exit Sub    ' If no schema defined then this is a custom dropdown and nothing can be done here.
        Dim dbField As DBField = schema.DataFields(colKey)


        Dim excludeNeeded As Boolean = HasExcludeData(dbField)


        '==============================================
        'Adding in code to determine what is really going
        '   on when doing the exclusion from the DropDown data
        '   table.   Right now, all of the following code
        '   is very slow.

        If excludeNeeded Then
            Dim tableCol As DataTableCollection = dTbl.DataSet.Tables
            Dim dgTbl As DataTable = Nothing

            For Each tbl As DataTable In tableCol
                ' This is a substring match on the table name, and the first table in collection
                ' order wins. If no table name contains the column key, nothing is excluded.
                If tbl.TableName.Contains(colKey) Then
                    dgTbl = tbl
                    Exit For
                End If
            Next
            If dgTbl Is Nothing Then
                Exit Sub
            End If

            Dim reducedDt As DataTable = dbField.DropdownManager.ExcludeDropdownUsedData(dTbl, dgTbl)


            Dim ind As Integer = cell.Row.ListIndex
            Dim row As UltraGridRow = cell.Row

            Dim ultraCombo As Unique.CAIRS.UI.UICore.Controls.DropdownSearch = cell.ValueListResolved
            If Not ultraCombo Is Nothing Then
                ultraCombo.SetReducedDataTable(reducedDt)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Nothing happens unless ManageDropdownsPerCell is on. When columnName is given, only that
    ''' column is loaded, and columns that are not dropdowns are skipped.
    ''' </summary>
    Sub LoadAllDropdownsForRow(row As UltraGridRow, Optional columnName As String = Nothing)
        '-------------------------------------------------------------------

        If Not ManageDropdownsPerCell Then Exit Sub

        'Enumerate through the cells on this row to loop through them.
        Dim oEnumerator As CellEnumerator = row.Cells.GetEnumerator()

        Do While oEnumerator.MoveNext()

            'Retrieve the current cell in the enumerator.
            Dim oCell As UltraGridCell = oEnumerator.Current()

            ' If a column name is specified, do not handle unless it matches the column name of the current cell
            If Not String.IsNullOrEmpty(columnName) AndAlso Not oCell.Column.Key = columnName Then
                Continue Do
            End If

            LoadDropdown(oCell, True)
        Loop
    End Sub

    Public Event ManageCustomDropdown As ManageCustomDropdownEventHandler

    '=================================================================
    'This method is used to dynamically load dropdowns at run-time so
    '  that these items are not loaded until actually needed.
    Private Sub LoadDropdown(ByVal cell As UltraGridCell, Optional verifyIsDropdown As Boolean = False)
        '------------------------------------------------------------------------------------------------------------------------------------

        Dim category As UniqueRowManager = RowManagerForGridRow(cell.Row)
        If category Is Nothing Then Exit Sub


        Dim colKey As String = cell.Column.Key
        Dim dTbl As DataTable = category.RelatedDataRow.Table
        Dim dCol As DataColumn = dTbl.Columns(colKey)
        If dCol Is Nothing Then Exit Sub


        If verifyIsDropdown Then
            If Not Unique.CAIRS.Common.Display.Properties.ColumnIsDropdown(dCol) Then
                Exit Sub
            End If
        End If

        Dim associatedTableName As String = LoadDropdown_GetAssociatedTableNameForColumn(dCol)
        Dim schema As IClsDataDefinition = Unique.CAIRS.Common.Schema.Utility.GetDataDefinition(associatedTableName)

        Dim isValidSchema As Boolean = Not schema Is Nothing    ' If no schema defined then this is a custom dropdown and nothing can be done here.
        If Not isValidSchema Then Exit Sub


        Dim dbField As DBField = schema.DataFields(colKey)


        'If the data is already loaded or there is no dropdown on this
        '   column, then get out since there is no need to load the data.


        Dim dropDownPreLoaded As Boolean = Unique.CAIRS.Common.Display.Properties.ColumnDropdownIsPreloaded(dCol)
        ' A custom filter makes the list depend on other values in the same row. So a column
        ' already flagged as preloaded is still reloaded per cell when ManageDropdownsPerCell is
        ' on.
        Dim customFilterAndShouldLoad As Boolean = HasCustomFilter(dbField) AndAlso ManageDropdownsPerCell


        If dropDownPreLoaded Then
            If Not customFilterAndShouldLoad Then
                Exit Sub
            End If
        End If


        '=========================================
        'Adding in the filter piece so that it can be applied once
        '  the data has been loaded.  We are applying filters
        '  based on the class and associated table.

        Dim ms As Unique.Utilities.ModelState = New Unique.Utilities.ModelState("DropDownList.LIST")
        ms.HashTable("Field_Name") = colKey
        ms.HashTable("SchemaName") = associatedTableName
        Dim rowKey As String

        If Not dbField.DropdownManager Is Nothing Then
            ' Marking the column as preloaded makes every later call for this column exit at the
            ' preloaded check, unless the field has a custom filter.
            If dbField.CustomDropDown Then
                ' Do not handle any custom dropdowns, let this be handled at the Business layer by the UnqiueRowManager for this column.
                Unique.CAIRS.Common.Display.Properties.ColumnDropdownIsPreloaded(dCol) = True
                Exit Sub
            End If

        ElseIf dbField.DataType Is System.Type.GetType("System.DateTime") Then
            ' Do not handle dates, the dropdowns are handled by the infragistics dates and the user cannot type in data. Therefore changing the dropdown 
            ' has no implications. 
                Unique.CAIRS.Common.Display.Properties.ColumnDropdownIsPreloaded(dCol) = True
                ' Only reached when the field has no DropdownManager. DateTime fields are then
                ' flagged as preloaded and skipped.
                Exit Sub
        End If

        rowKey = LoadDropdown_UpdateSchemaRelateFilterFields(ms, category, schema, dbField)

        If customFilterAndShouldLoad Then
            ' The row key acts as a cache stamp in cell.Tag. A per-cell list reloads only when the
            ' filter values behind it change. For example, prefix "P" with filter values 12 and
            ' "A" gives "P12A". If the same cell is opened again while the key is still "P12A",
            ' nothing is loaded.
            If StringManip.ObjectToString(cell.Tag) = rowKey Then
                Exit Sub
            End If
        End If

        Try

            Dim cArgs As ManageCustomDropdownEventArgs = New ManageCustomDropdownEventArgs
            cArgs.ModelState = ms
            cArgs.TreeController = Me
            cArgs.ShouldApplyToCell = customFilterAndShouldLoad

            ' Subscribers may fill ms themselves and set Handled. Otherwise TransferControl runs
            ' the "DropDownList.LIST" action, and the result is read from the "DropDownSet" key
            ' below.
            RaiseEvent ManageCustomDropdown(Me, cArgs)

            If Not cArgs.Handled Then
                WinController.TransferControl(ms)
            End If

        Catch ex As Exception

            ' Any failure from a subscriber or from TransferControl cancels the pending cell edit,
            ' and no list is shown.
            DisplayMessage.ShowErrorForm(Nothing, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
            cell.CancelUpdate()
            Exit Sub
        End Try


        Dim dds As DataTable = ms.HashTable("DropDownSet")

        If dds Is Nothing Then
            DisplayMessage.ShowMessage("Failed to load dropdown for column, " & cell.Column.Header.Caption, MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' There are two storage modes. A filtered list is built per cell and kept in that cell's
        ' ValueList. An unfiltered list is shared by the whole column through the grid's DataSet
        ' and is flagged as preloaded, so later drops on any cell of this column exit early.
        If customFilterAndShouldLoad Then

            cell.ValueList = Displays.BuildDropdownFromDataTable(dds)
            cell.Tag = rowKey

        Else

            Dim dgrs As DataSet = dTbl.DataSet

            ' The existing dropdown table is refilled in place rather than replaced, so the
            ' DataTable object already held by dgrs stays the same. Afterwards its columns match
            ' dds by name, new columns accept DBNull, and its rows are the imported rows of dds.
            If dgrs.Tables.Contains(dds.TableName) Then

                Dim otbl As DataTable = dgrs.Tables(dds.TableName)

                otbl.Rows.Clear()

                For Each ocol As DataColumn In dds.Columns
                    If Not otbl.Columns.Contains(ocol.ColumnName) Then
                        Dim ncol As DataColumn = New DataColumn(ocol.ColumnName, ocol.DataType)
                        ncol.AllowDBNull = True
                        otbl.Columns.Add(ncol)
                    End If
                Next

                Dim extraColList As List(Of DataColumn) = New List(Of DataColumn)
                'Delete unnecessary columns
                For Each ocol As DataColumn In otbl.Columns
                    If Not dds.Columns.Contains(ocol.ColumnName) Then
                        ' collection changes when the iterator enumerates the collection
                        extraColList.Add(ocol)
                    End If
                Next ocol

                If Not extraColList Is Nothing Then
                    For Each extraCol As DataColumn In extraColList
                        otbl.Columns.Remove(extraCol)
                    Next
                End If

                For i As Integer = 0 To dds.Rows.Count - 1
                    otbl.ImportRow(dds.Rows(i))
                Next i

            Else
                ' A copy is added because DataTableCollection.Add throws when the table already
                ' belongs to another DataSet.
                dgrs.Tables.Add(dds.Copy)   'And then update our Utility.DataSet to include the new Dropdown table.
            End If

            Dim disp As Displays = New Displays
            disp.SetExtendedProperties(dgrs, m_ultraGridControl, False, dgrs.Tables.IndexOf(dTbl), False, "", cell.Band.Index)

            '=====================================================
            'Indicate that the dropdown has been loaded and is good to go.
            Unique.CAIRS.Common.Display.Properties.ColumnDropdownIsPreloaded(dCol) = True

        End If

        ' The list is opened only after a load succeeded. Every failure path above returns before
        ' this line, so the user never sees a half-built list.
        cell.DroppedDown = True

    End Sub

    Private Function HasCustomFilter(dbField As DBField) As Boolean

        If dbField Is Nothing Then Return False
        If dbField.SchemaRelateFilter Is Nothing Then Return False

        Return True
    End Function
    Private Function HasExcludeData(dbField As DBField) As Boolean

        If dbField Is Nothing Then Return False
        If dbField.DropdownManager Is Nothing Then Return False


        Return dbField.DropdownManager.DropDownExcludeUsedData
    End Function

    Private Function LoadDropdown_UpdateSchemaRelateFilterFields(ms As Unique.Utilities.ModelState, myRowManager As UniqueRowManager, relatedSchema As IClsDataDefinition, dbField As DBField) As String


        Dim rowKey As String = String.Empty

        ' Without a custom filter the key is empty. Filtered per-cell loading cannot happen in
        ' that case, because customFilterAndShouldLoad is False.
        If Not HasCustomFilter(dbField) Then Return rowKey


        Dim customFilterTable = relatedSchema.Filters(dbField.SchemaRelateFilter.CustomFilterTable)
        rowKey = dbField.DropKeyPrefix
        ' With NoFilter the key is just the prefix, so a cell loads once and is then reused.
        ' OnLoadDropdownBuildModel is not called in this case.
        If dbField.SchemaRelateFilter.TypeOfFilter = DBField.SchemaRelationshipFilter.FilterType.Custom_Use_Only Then
            Return rowKey
        End If

        For i As Integer = 0 To dbField.SchemaRelateFilter.FilterFields.Count - 1
            Dim colName As String
            ' Only the second dot-separated segment is used. "Table.Col" gives "Col", and "a.b.c"
            ' gives "b".
            If dbField.SchemaRelateFilter.FilterFields(i).EditFieldName.Contains(".") Then
                colName = dbField.SchemaRelateFilter.FilterFields(i).EditFieldName.Split(CChar("."))(1)
            Else
                colName = dbField.SchemaRelateFilter.FilterFields(i).EditFieldName
            End If

            ' A filter field missing from the row is left out of both the model state and the row
            ' key.
            If Not myRowManager.ColumnExists(colName) Then
                Continue For
            End If

            Dim obj As Object = myRowManager.Item(colName)
            ms.HashTable(colName) = obj

            rowKey &= StringManip.ObjectToString(obj)
        Next

        OnLoadDropdownBuildModel(ms, myRowManager, relatedSchema, dbField)

        Return rowKey

    End Function

    Private Function LoadDropdown_GetAssociatedTableNameForColumn(dCol As DataColumn) As String

        'Devbug 6211: The SchemaName which pulls the data for 
        'building this drop down comes from CAIRS_SourceTable in the 
        'DataColumn's Extended Properties.  IF THIS IS EMPTY, IT REPRESENTS
        'THAT THE COLUMN IS NOT SETUP in a schema as a dropdown column.
        'THEREFORE THE DROPDOWN MUST COME FROM A STANDARD DROPDOWN
        '   GENERATION MEANS.

        'Grab the Source table which gives us the associated schema table name
        '   IF USING A CUSTOM DROPDOWN
        '   (which is also specified using a unique extended property).

        Dim associatedTableName As String = Unique.CAIRS.Common.Display.Properties.SourceTable(dCol)
        ' With no source table, the dropdown is looked up under the grid table's own name.
        If associatedTableName = String.Empty Then
            associatedTableName = dCol.Table.TableName
        End If

        Return associatedTableName

    End Function

#End Region ' Events Handlers for Base Grid Events"


#Region "Context Menu"


    Private Sub ShowContextMenu(location As Point, row As UltraGridRow)

        If Me.ContextMenu1 Is Nothing Then
            Exit Sub
        End If

        'Remove previous items if not cleared out in last call
        Me.ContextMenu1.MenuItems.Clear()

        Dim rowMgr As UniqueRowManager = Me.RelateUltraGridRowToRowManager(row)
        Dim cArgs As BeforeBuildContextMenuEventArgs = New BeforeBuildContextMenuEventArgs(ContextMenu1, rowMgr, location, m_ultraGridControl)
        RaiseEvent BeforeBuildContextMenu(Me, cArgs)

        '----------------------------------------------------------------------------------------------------------------
        If cArgs.Cancel Then Exit Sub

        ' Add stand alone action attached with right click. Not all actions are added with every right click. Customize this accordingly

        If Not row Is Nothing AndAlso row.IsDataRow Then
            ' Making the clicked row active matters because the menu actions work on the active
            ' row. The soft delete writes to ActiveRow.
            m_ultraGridControl.ActiveRow = row
            ' Only an explicit True allows the menu items; Default does not count. The items also
            ' need a row manager, no PreventUserDelete, and no cancel from
            ' BeforeAddDeleteActionsToContextMenu.
            If row.Band.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.True Then
                If Not rowMgr Is Nothing Then

                    '========================================================================
                    'Handle the deletion / undeletion of the row.  Before launching that
                    '   functionality, let's make sure that there is not a reason for not
                    '   allowing deletion of the row and if not, let's launch.
                    '========================================================================
                    If Not Me.PreventUserDelete Then

                        '==================================================
                        'Insert an opportunity for canceling the addition 
                        '  of this row to the context menu.  This has a
                        '  similar purpose of Summary Report cancelling
                        '  the existing delet logic when the security for
                        '  fields has been turned on.  Therefore, there
                        '  is no need to duplicate that logic that is 
                        '  already in the Summary Report code which would
                        '  be automatically turn on by the security logic
                        '  there.

                        Dim iArgs As New Infragistics.Win.UltraWinGrid.CancelableRowEventArgs(row)
                        RaiseEvent BeforeAddDeleteActionsToContextMenu(Me, iArgs)

                        If Not iArgs.Cancel Then

                            ' A row whose DataRow is already in the Deleted state is offered
                            ' Undelete instead of Delete.
                            If rowMgr.RelatedDataRow.RowState = DataRowState.Deleted Then
                                Me.ContextMenu1.MenuItems.Add("&Undelete", AddressOf ContextMenu1RowUndeleted)

                            Else
                                Me.ContextMenu1.MenuItems.Add("&Delete", AddressOf ContextMenu1RowDeleted)
                            End If
                        End If
                    End If
                End If
            End If
        Else

            ' With no data row under the cursor, the controller's active row is restored. Failing
            ' that, the active cell's row is used.
            If Me.ActiveRow Is Nothing Then
                If Not Me.m_ultraGridControl.ActiveCell Is Nothing Then
                    m_ultraGridControl.ActiveRow = Me.m_ultraGridControl.ActiveCell.Row
                End If
            Else
                m_ultraGridControl.ActiveRow = Me.ActiveRow
            End If

        End If

        ' Customization items come first, then the reset item. AfterBuildContextMenu runs last, so
        ' subscribers see and can change the complete menu before it is shown.
        ShowContextMenu_AddDisplayManagerItems(location, row)

        ShowContextMenu_RemoveLocalStorageSortKey(location, row)

        Dim nArgs As BuildContextMenuEventArgs = New BuildContextMenuEventArgs(ContextMenu1, rowMgr, location, m_ultraGridControl)
        RaiseEvent AfterBuildContextMenu(Me, nArgs)

        Me.ContextMenu1.Show(m_ultraGridControl, location)
    End Sub

    Private Sub ShowContextMenu_RemoveLocalStorageSortKey(location As Point, row As UltraGridRow)

        ' This item is added on every right-click, whatever was clicked.
        Me.ContextMenu1.MenuItems.Add("Reset Saved Sort", AddressOf Me.ResetSortKeyLocalStorage)

    End Sub

    Public Sub ResetSortKeyLocalStorage(sender As Object, e As System.EventArgs)


        'Sort at the server based on the respective Display Fields
        Dim bndList As List(Of ZenleMexBand) = Me.PrimaryBand.GetAllChildBands()

        Dim found As Boolean = False

        ' Each child band's stored sort key is derived from its initial model state and the grid.
        ' The data is reloaded once, after all keys are removed.
        For Each bnd As ZenleMexBand In bndList

            Dim ms As Unique.Utilities.ModelState = bnd.InitialModelState

            Dim p As IsolatedStorageScreenSort.SortKeyParams = GetSortKeyParameters(ms, m_ultraGridControl)

            Dim Key As String = p.Key
            Dim iss As IsolatedStorageScreenSort = New IsolatedStorageScreenSort
            iss.RemoveKeyFromLocalStorage(Key)

        Next

        ReloadData()

    End Sub

    Private Sub ShowContextMenu_AddDisplayManagerItems(location As Point, row As UltraGridRow)

        Me.CreateDisplayManager()

        'Set the cursor location column
        Me.m_displayManager.SetGridColumnFromPoint(location)

        ' The grid column is Nothing if the current scroll bar is empty
        Dim hasColumns As Boolean = Not Me.m_displayManager.GridColumn Is Nothing

        ' Either get the current band from the current column cursor, or the active row, or the last band.

        Dim bnd As Infragistics.Win.UltraWinGrid.UltraGridBand

        ' The band is taken from the column under the cursor, then the clicked row's band, then
        ' the grid's root band. A disposed grid gets no customization items.
        If hasColumns Then
            bnd = Me.m_displayManager.GridColumn.Band
        ElseIf Not row Is Nothing Then
            bnd = row.Band
        ElseIf Not Me.m_displayManager.UltraGridRef.IsDisposed Then
            bnd = Me.m_displayManager.UltraGridRef.Rows.Band
        Else
            Exit Sub
        End If

        ' Ensure that the user settings are supported before showing the sub menu..
        If Me.UserSettingsSupported(bnd) = False Then Exit Sub


        ' Customization needs a matching ZenleMexBand because its initial model state and
        ' primary table drive the rename and column menus.
        Dim activeBnd = Me.PrimaryBand.GetChildBandByKey(bnd.Key)
        If activeBnd Is Nothing Then Exit Sub
        Me.m_displayManager.ModelList = activeBnd.InitialModelState

        Me.m_displayManager.DtRename = activeBnd.PrimaryDataTable

        '=============================================================================================================
        'Update all context menu actions prior to displaying the menu.  In addition to the table column selection
        '  and column tag hierarchy, add the column rename vs. column descriptor sub menu item structures.
        '=============================================================================================================

        Me.m_displayManager.CreateRenameContextMenuItems(Me.ContextMenu1)
        Me.m_displayManager.CreateContextMenuItems(Me.ContextMenu1)

    End Sub

    Private Sub ContextMenu1RowDeleted(ByVal sender As Object, ByVal e As EventArgs)
        '-----------------------------------------------------------------------------

        Dim colKey As String

        'For CAIRS: For Equipment Service Assigned Items, if the user presses delete, then the row should be deleted Permanently to avoid more number of rows. 
        ' Provide the user with two options to decide how the delete action has to be performed
        If Me.m_primaryBand.Actions.PrimaryActionKey = "EquipmentServiceAssignedItem.LIST" Then
            Dim oFrmOptionSet As New FrmOptionSet
            Try
                Dim selectedOption As String = oFrmOptionSet.ShowSelectOption(Me.ParentForm, {"Set Delete Date as today", "Remove the row permanently"})
                ' An empty selection means the user dismissed the choice, and nothing is deleted.
                If selectedOption = String.Empty Then Return
                ' This compares against the literal passed to ShowSelectOption above, so the two
                ' strings must change together.
                If selectedOption = "Remove the row permanently" Then
                    DeleteSelectedRows(True)
                Else
                    ' set the value with a date of today, giving an indication that the assignment has bene deleted.  
                    'This row is not deleted as business want to analyse the historical data for this.....
                    Dim oEquipSvcAssigned As New Unique.CAIRS.Common.Schema.EquipmentServiceAssignedItem
                    colKey = oEquipSvcAssigned.Fn(Unique.CAIRS.Common.Schema.EquipmentServiceAssignedItem.Fields.Delete_Date)
                    ' This is a soft delete. Today's date, as a short date string in the current
                    ' culture, goes into the DeleteDate cell of the active row, and the row itself
                    ' stays.
                    Me.m_ultraGridControl.ActiveRow.Cells.Item(colKey).Value = Now.ToShortDateString()
                End If
            Finally
                ' Disposing the form and clearing the My.Forms default instance means the next use
                ' creates a fresh form.
                oFrmOptionSet.Dispose()
                My.Forms.FrmOptionSet = Nothing

            End Try
            Return
        End If

        Me.DeleteSelectedRows(True)

    End Sub

    Private Sub ContextMenu1RowUndeleted(ByVal sender As Object, ByVal e As EventArgs)
        '-------------------------------------------------------------------------------

        Me.UndeleteSelectedRows()

    End Sub

    Private Sub CreateDisplayManager()
        '----------------------------

        If Me.m_displayManager Is Nothing Then
            ' The display manager is created once per controller and reused for every menu.
            Me.m_displayManager = New DisplayCustomizationManager(Me.m_ultraGridControl)
        End If

    End Sub


#End Region

#End Region

End Class
End Namespace
