Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinDataSource
Imports Microsoft.SqlServer.MessageBox
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.Utilities.StringManip
Namespace ControlUtilities.GridTreeController


    Partial Public Class UniqueGridTreeController
        Inherits Unique.Utilities.BaseClass.DisposableBase
        Implements ICAIRSDataForm


        Public Event AfterDataChanged As AfterDataChangedEventHandler
        Public Event RowSelected As RowSelectedEventHandler
        Public Event BeforeCellDataUpdated As BeforeCellDataUpdatedEventHandler



        ''' <summary>
        ''' Merges a loaded block into the band and copies its rows into the grid collection. Child
        ''' bands first get their row count from the parent manager; a top-level band that was empty
        ''' is initialized and sized from the first block.
        ''' </summary>
        Private Sub ManageCellDataRequested_LoadData_AfterDataLoaded(ByVal modelChild As ModelState, ByVal thisBand As ZenleMexBand, ByVal rowLoading As UltraDataRow, ByVal parentManager As UniqueRowManager)

            m_inAfterDataLoad = True

            Try

                Dim dataSet As DataSet = modelChild.HashTable("DataSet")
                ' This count is taken before MergeNewData, so it shows whether the band was empty
                ' before this block arrived.
                Dim rowCountBeforeLoad As Integer = thisBand.PrimaryDataTable.Rows.Count

                If thisBand.PrimaryDataTable.TableName <> dataSet.Tables(0).TableName Then
                    thisBand.PrimaryDataTable.TableName = dataSet.Tables(0).TableName
                End If

                Dim rowCountAfterLoad As Integer = thisBand.PrimaryDataTable.Rows.Count
                Dim newRowDataRows As List(Of DataRow) = thisBand.MergeNewData(dataSet)
                Dim newRowCount As Integer = newRowDataRows.Count
                Dim workingDataTable As DataTable = thisBand.PrimaryDataTable


                Dim ultraDataRows As UltraDataRowsCollection
                If rowLoading.ParentRow Is Nothing Then
                    ultraDataRows = m_UltraData.Rows
                Else
                    ultraDataRows = rowLoading.ParentRow.GetChildRows(rowLoading.Band)
                End If

                If Not parentManager Is Nothing Then
                    'need to initialize data for the other children here

                    If parentManager.IsChildRowDataInitialized(thisBand) = False Then

                        parentManager.InitializeChildRowData(modelChild, thisBand)

                        'shortcut: no new data and no data in band yet
                        If ultraDataRows.Count = 0 AndAlso newRowCount = 0 Then Exit Sub

                        ultraDataRows.SetCount(parentManager.ChildRowCount(thisBand), True)

                    End If

                    thisBand.RefreshSpecialModelKeys(modelChild)

                Else
                    'parent manager can be null even if this is a child band
                    'because the sub band of a parent band may be configured
                    'to load independently of the parent

                    'note that the following only applies if this is a top level band

                    If rowCountBeforeLoad = 0 Then

                        If newRowCount = 0 Then
                            'no data was loaded
                            ultraDataRows.SetCount(0, True)
                            Exit Sub
                        Else
                            'Data was loaded.  Initialize row data (column values) 
                            '   which would be done below for subsequent load cases. 
                            thisBand.Initialize(thisBand.RelatedUltraDataBand, modelChild, False)
                            ultraDataRows.SetCount(thisBand.RowCount, True)
                            workingDataTable = thisBand.PrimaryDataTable

                        End If
                    End If

                End If

                If newRowCount = 0 Then Exit Sub

                RaiseEvent BeforeDataBlockLoaded()

                ' Merged rows fill grid rows in order, starting at the row whose cell request
                ' started the load.
                Dim initialIndex As Integer = rowLoading.Index
                Dim lastRowCountIndex As Integer = ultraDataRows.Count - 1

                Dim rowIndexValue As Integer = initialIndex
                Dim ultraDataRow As UltraDataRow
                For Each dataRow As DataRow In newRowDataRows

                    ' New rows that fall past the end of the grid collection, or a loading row
                    ' with index -1, are dropped rather than added.
                    If rowIndexValue > lastRowCountIndex OrElse rowIndexValue = -1 Then
                        Exit For
                    Else
                        ultraDataRow = ultraDataRows(rowIndexValue)
                    End If

                    If InitializeDataRow(ultraDataRow, thisBand, dataRow) = False Then
                        Exit For
                    End If
                    rowIndexValue = rowIndexValue + 1
                Next

                m_loadingFromCellDataRequest = False

                ultraDataRows.NotifyListReset()

            Finally

                ' This runs even after the early Exit Sub paths above, so column position events
                ' stop being ignored once the block is merged.
                m_inAfterDataLoad = False

            End Try

        End Sub

        ''' <summary>
        ''' Builds the load request for a band. When bulk loading, the requested size is stretched
        ''' to cover unloaded rows beyond rowIndex.
        ''' </summary>
        Friend Function ManageCellDataRequested_LoadData_BuildModel(ByVal thisBand As ZenleMexBand, ByVal rowIndex As Integer, ByVal parentManager As UniqueRowManager, ByVal useBulkLoad As Boolean) As ModelState

            Dim modelChild As New ModelState(thisBand.Actions.ListActionKey)
            Dim explicitRequest As Boolean = False

            ' Row 0 gets no start record key unless the band defines a block size. In that case
            ' the server starts from its own default.
            If rowIndex > 0 OrElse thisBand.InitialModelState.HashTable.Contains("LoadOnDemand_BlockSize") Then
                modelChild.HashTable.Add("LoadOnDemand_StartRecordNumber", rowIndex)
            End If

            If parentManager Is Nothing Then

                ManageCellDataRequested_LoadData_BuildModel_TransferInitialKeys(thisBand, modelChild)

                'We need to avoid the loading of redundant data.  However, if the collection is empty we
                'want to avoid an infinite loop by requesting a single load at a time.
                If thisBand.PrimaryDataTable.Rows.Count = 0 Then

                    ' An empty table sends a single explicit request and skips the bulk fill
                    ' below, so the empty collection does not cause repeated requests.
                    If UseLoadOnDemand Then
                        modelChild.HashTable.Add("LoadOnDemand_Request", String.Empty)
                        explicitRequest = True
                    End If

                End If

                ManageCellDataRequested_LoadData_BuildModel_ManageSearchKeys(thisBand, modelChild)

            Else

                ' Children are requested explicitly only until the parent has initialized this
                ' band's child data.
                If parentManager.IsChildRowDataInitialized(thisBand) = False AndAlso UseLoadOnDemand Then

                    'request the parent's children
                    modelChild.HashTable.Add("LoadOnDemand_Request", String.Empty)
                    explicitRequest = True

                End If

                ' Child bands copy only the order-by clause from the initial state. Other initial
                ' keys come through the parent's child search keys.
                ManageCellDataRequested_LoadData_BuildModel_TransferOrderByClause(thisBand, modelChild)

                ManageCellDataRequested_LoadData_BuildModel_TransferChildSearchKeys(thisBand, parentManager, modelChild)
                ManageCellDataRequested_LoadData_BuildModel_ManageSearchKeys(thisBand, modelChild)

            End If

            '<<Code to optimize request for multiple rows to "plug" empty holes in grid>>
            'Skip the bulk load if we are explicitly requesting through the LoadOnDemand_Request key,
            'either because the collection was empty, or because this is an explicit child request.
            If useBulkLoad AndAlso explicitRequest = False Then

                Dim loadOnDemandBlockSize As Integer = thisBand.LoadOnDemandBlockSize

                If loadOnDemandBlockSize > 0 Then

                    Dim rowCount As Integer
                    Dim dataRows As UltraDataRowsCollection

                    If parentManager Is Nothing Then
                        dataRows = m_UltraData.Rows
                        rowCount = m_UltraData.Rows.Count
                    Else
                        rowCount = parentManager.ChildRowCount(thisBand)
                        dataRows = parentManager.GetChildRowCollection(thisBand)
                    End If

                    'Replace modelChild startRecordNumber with an override value that
                    'will request x records beyond the last uninitialized record where
                    'x is the size of the LoadOnDemand block size.  This will have the
                    'effect of filling holes in the grid.

                    Dim lastRowIndexToRequest As Integer = rowIndex
                    'if row is valid, break on loop without initializing it
                    For record As Integer = rowIndex To rowCount - 1 Step loadOnDemandBlockSize

                        If IsRowInitialized(dataRows(record)) Then
                            'Rows are being selected from the sql statement; if a row is already
                            '   in the collection, we have found the first valid row and we
                            '   can stop our counter.  This will essentially fill multiple "holes"
                            '   at once.
                            Exit For

                        Else

                            lastRowIndexToRequest = record

                            Dim delta As Integer = record - rowIndex

                            ' The 4000 and 4950 limits cap how far past rowIndex one request may
                            ' reach.
                            If delta > 4000 Then
                                'This condition occurs if a lot of data is already in this collection;
                                '   we then INITIALIZE a row which is already initialized, which updates
                                '   all values.  This "hangs" the UI until all the data is initialized.
                                If (lastRowIndexToRequest + 50) = 0 Then
                                    Exit For
                                End If
                            End If

                            If delta < 4950 Then
                                'We don't want to keep sending request after request.  Also remember
                                'that for large RowNumber ranges the database will not increment the
                                'RowNumber(nID) if an insert or delete occurs.
                            Else
                                Exit For
                            End If

                        End If

                    Next

                    ' Worked example: rowIndex 100, block size 50, rows 100, 150 and 200 not yet
                    ' loaded and row 250 loaded gives 200 - 100 + 50 = 150 records, enough to fill
                    ' all three gaps in one request.
                    modelChild.HashTable.Item("LoadOnDemand_BlockSizeOverwrite") = (lastRowIndexToRequest - rowIndex) + loadOnDemandBlockSize

                End If

            End If
            '<</Code to optimize request for multiple rows to "plug" empty holes in grid>>

            Return modelChild

        End Function

        Private Sub ManageCellDataRequested_LoadData_BuildModel_ManageSearchKeys(ByVal thisBand As ZenleMexBand, ByVal modelChild As ModelState)

            Dim parentUsingSavedSearches As Boolean

            ' When the parent searches through a child band, saved searches are marked not managed
            ' here and SavedSearch_Load is never set below.
            If Not thisBand.ParentBand Is Nothing AndAlso thisBand.ParentBand.SearchByChildBand Then
                parentUsingSavedSearches = True
                modelChild.HashTable.Item("SavedSearch_NotManaged") = True
            End If
            'Handle Search Text:

            'Get a reference to the search text listed in the initial model state if any.
            'Note that we need to do this because even if it's blank, we'll use the same reference below.
            Dim initialModelStateSearchText As String = String.Empty
            Dim modelToCheck As ModelState
            ' Without an initial model state, the new model's own search text is used for the
            ' comparison and is then removed.
            If Not thisBand.InitialModelState Is Nothing Then
                modelToCheck = thisBand.InitialModelState
            Else
                modelToCheck = modelChild
            End If
            If modelToCheck.HashTable.Contains("SearchController_SearchText") Then
                initialModelStateSearchText = modelToCheck.HashTable.Item("SearchController_SearchText").ToString
                'although we are extracting from the InitialModelState, we remove the key from the new model state
                modelChild.HashTable.Remove("SearchController_SearchText")
            End If

            If thisBand.SearchText <> String.Empty Then
                modelChild.HashTable.Item("SearchController_SearchText") = thisBand.SearchText
                ' The saved search is loaded again only if the text changed from the initial
                ' search or a save name is pending.
                If thisBand.SearchText <> initialModelStateSearchText OrElse thisBand.NextSavedSearchName <> String.Empty Then
                    If Not parentUsingSavedSearches Then
                        modelChild.HashTable.Item("SavedSearch_Load") = True
                    End If
                End If

                'Check if the "Save" menu option was selected and a search name has been specified
                If thisBand.NextSavedSearchName <> String.Empty Then
                    modelChild.HashTable.Item("SavedSearch_SaveAs") = thisBand.NextSavedSearchName
                    ' The save name is cleared once it is used, so the save-as happens only on
                    ' this request.
                    thisBand.NextSavedSearchName = String.Empty
                End If

                'if the search text is empty, remove the key from the model state
            ElseIf modelChild.HashTable.Contains("SearchController_SearchText") Then
                modelChild.HashTable.Remove("SearchController_SearchText")
            End If

            If thisBand.ForcingRefresh Then
                ' ForcingRefresh is one-shot: it forces one saved-search load and is then cleared.
                thisBand.ForcingRefresh = False
                If Not parentUsingSavedSearches Then
                    modelChild.HashTable.Item("SavedSearch_Load") = True
                End If
            End If


        End Sub



        Private Sub ManageCellDataRequested_LoadData_BuildModel_TransferInitialKeys(ByVal thisBand As ZenleMexBand, ByVal modelChild As ModelState)

            ' The initial model state must be set here; a Nothing state throws on enumeration.
            For Each entry As DictionaryEntry In thisBand.InitialModelState.HashTable

                ' Per-request, paging and saved-search keys are never carried over from the
                ' initial state. Other keys are copied only when the new model does not already
                ' hold them, so keys already set win.
                Select Case entry.Key.ToString

                    Case String.Empty
                    Case "LoadOnDemand_Request"
                    Case "LoadOnDemand_RecordCount"
                    Case "LoadOnDemand_StartRecordNumber"
                    Case "DataSet"
                    Case "SavedSearch_Load"
                    Case "SavedSearch_SaveAs"
                    Case "SavedSearch_AllRecent"
                    Case "SavedSearch_AllSaved"
                    Case "SavedSearch_MyRecent"
                    Case "SavedSearch_MySaved"
                    Case Else

                        If modelChild.HashTable.Contains(entry.Key.ToString) = False Then
                            modelChild.HashTable.Add(entry.Key.ToString, entry.Value)
                        End If

                End Select

            Next


            'This is a fix to the bug where deleting a person would cause no parent to be returned on clicking on it.
            'The problem was caused because we erased the parent key from the model state when we hit RelationshipsListUI_SaveCompleted.
            'We could modify the model state in MergeDataIntoBand instead through the delete but it may be cleaner to do it here.
            For Each col As Unique.Utilities.UniqueModelStateItem In thisBand.ParentRowSearchColumns

                ' Only parent search columns flagged ReAddIfMissing are restored, and only when
                ' the key is absent.
                If col.ReAddIfMissing = False Then
                    Continue For
                End If

                If modelChild.HashTable.ContainsKey(col.KeyInModelState) = False Then
                    modelChild.HashTable(col.KeyInModelState) = col.ValueInModelState
                End If

            Next

        End Sub

        Private Sub ManageCellDataRequested_LoadData_BuildModel_TransferChildSearchKeys(ByVal thisBand As ZenleMexBand, ByVal parentManager As UniqueRowManager, ByVal modelChild As ModelState)

            thisBand.TransferChildSearchKeysToModel(modelChild, parentManager)

        End Sub

        Private Sub ManageCellDataRequested_LoadData_BuildModel_TransferOrderByClause(ByVal thisBand As ZenleMexBand, ByVal modelChild As ModelState)

            If thisBand.InitialModelState.HashTable.Contains("OrderByClause") Then
                modelChild.HashTable.Item("OrderByClause") = thisBand.InitialModelState.HashTable.Item("OrderByClause")
            End If

        End Sub

        Private Sub ManageCellDataRequested_LoadData_HandleException(ByVal ex As System.Exception, ByVal thisBand As ZenleMexBand, ByVal row As UltraDataRow, ByRef suppressErrorMessages As Boolean)

            Dim failedRowManager As New UniqueRowManager(thisBand, row)
            failedRowManager.LoadDataException = ex

            If row.Band.ChildBands.Count > 0 Then

                'If the row fails to load data, don't attempt to retrieve children since
                '   presumably they might not load properly either.
                For Each childBand As UltraDataBand In row.Band.ChildBands

                    Dim childRows As UltraDataRowsCollection = row.GetChildRows(childBand)

                    If childRows.Count > 0 Then
                        ' Clearing the child rows of a failed row stops the grid from requesting
                        ' their data.
                        childRows.SetCount(0, True)
                    End If

                Next

            End If

            'If we've chosen to suppress error messages.
            If suppressErrorMessages = True Then
                ' suppressErrorMessages is ByRef, so after a Yes answer every later load failure
                ' passing the same flag is silent. Child rows are still cleared first.
                Exit Sub
            End If

            ' The index is zero-based; the message shows a one-based row number.
            Dim rowNumber As Integer = row.Index + 1

            DisplayMessage.ShowErrorForm(ParentForm, New Exception("Failed to load data for row " & rowNumber, ex), ExceptionMessageBoxSymbol.Error, "")

            'Suppress further error messages?
            Dim answer As DialogResult = DisplayMessage.Show("Suppress further error messages for load data errors?", "Suppress Errors", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

            If answer = DialogResult.Yes Then
                suppressErrorMessages = True
            End If

        End Sub

        Private Sub ManageCellDataRequested_ReturnLoadedData(ByVal e As CellDataRequestedEventArgs)

            Try

                Dim rowManager As UniqueRowManager = GetRowManager(e.Row)

                ' This column key returns the row manager itself rather than a cell value.
                If e.Column.Key = mc_ColumnKeyRowManager Then
                    e.Data = rowManager
                Else
                    e.Data = rowManager.Item(e.Column)
                End If

            Catch ex As System.Exception

                ' Only string columns get the error text; other column types keep their default
                ' value.
                If e.Column.DataType Is GetType(String) Then
                    e.Data = "** Error locating loaded data.  Error: " & ex.Message & " **"
                End If

            End Try

        End Sub

        Private Sub m_UltraData_CellDataUpdating(ByVal sender As Object, ByVal e As CellDataUpdatingEventArgs) Handles m_UltraData.CellDataUpdating

            ' Values are not cached by the data source, so each read goes back through the row
            ' manager.
            e.CacheData = False

            Dim rowManager As UniqueRowManager = GetRowManager(e.Row)

            Try

                RaiseEvent BeforeCellDataUpdated(sender, e)

                '   If Cancel = True, then we've (likely) failed a validity check.  If in
                '       the CellDataUpdated event data has already been saved to the database
                '       before validity checks have been completed, the cancel action below
                '       should do a proper database rollback (!!!).
                If e.Cancel = True Then
                    Exit Sub
                End If

                Dim dataRow As DataRow = rowManager.RelatedDataRow
                dataRow.Item(e.Column.Key) = e.NewValue


                ' A Detached DataRow is a new row that was never added to the table, so every edit
                ' to it retries the commit.
                If dataRow.RowState = DataRowState.Detached Then
                    TryCommitPendingAddRow(rowManager)
                End If

                RaiseEvent AfterCellDataUpdated(sender, e)

                RaiseEvent AfterDataChanged()

            Catch ex As System.Exception

                DisplayMessage.ShowMessage("The new value was not accepted.  " & ex.Message, MsgBoxStyle.OkOnly, Nothing)
                ' Any failure while storing or in a handler cancels the edit, so the old value
                ' stays.
                e.Cancel = True

            End Try

        End Sub

        Public Sub TryCommitPendingAddRow(Optional ByVal rowManager As UniqueRowManager = Nothing)

            ' With no argument, the primary band's pending new row is used. If there is none,
            ' nothing happens.
            If rowManager Is Nothing Then
                rowManager = PrimaryBand.PendingAddRow
                If rowManager Is Nothing Then Exit Sub
            End If

            'Assume failure if for some reason the following code fails
            Dim newBoldFormatting As Infragistics.Win.DefaultableBoolean = Infragistics.Win.DefaultableBoolean.True

            Dim row As Infragistics.Win.UltraWinGrid.UltraGridRow

            Try

                ' Adding the row can fail on a unique constraint. The row then stays pending and
                ' keeps its bold italic marking.
                rowManager.RelatedBand.PrimaryDataTable.Rows.Add(rowManager.RelatedDataRow)

                newBoldFormatting = Infragistics.Win.DefaultableBoolean.Default
                rowManager.RelatedBand.PendingAddRow = Nothing

            Catch ex As Exception
                If ex.Message.Contains("constrained to be unique") Then
                    DisplayMessage.ShowMessage("The value entered already exists.", MsgBoxStyle.Information, Nothing)
                    ' Clearing this cell removes the duplicate value so the user must enter a new
                    ' one.
                    rowManager.RelatedGridRow.Cells(PortGroup.Fields.Port_Group_Name.ToString).Value = DBNull.Value
                End If
                newBoldFormatting = Infragistics.Win.DefaultableBoolean.True

            End Try

            row = rowManager.RelatedGridRow
            ' Bold and italic mark an uncommitted row; on success both go back to the default.
            row.Appearance.FontData.Bold = newBoldFormatting
            row.Appearance.FontData.Italic = newBoldFormatting

        End Sub

        Private Sub m_UltraData_InitializeDataRow(ByVal sender As Object, ByVal e As InitializeDataRowEventArgs) Handles m_UltraData.InitializeDataRow

            Try

                ' The bulk fill below runs once, only during the initial load and only for the
                ' primary band. The flag is cleared first, so InitializeDataRow calls made here do
                ' not repeat it.
                If m_loadingFromCellDataRequest = True Then Exit Sub
                If m_inInitialLoad = False Then Exit Sub

                If e.Row.Band.Key = PrimaryBand.Key Then

                    m_inInitialLoad = False

                    Dim dataTable As DataTable = PrimaryBand.PrimaryDataTable
                    Dim thisBand As ZenleMexBand = PrimaryBand

                    Dim countCurrent As Integer = dataTable.Rows.Count

                    For Each ultraDataRow As UltraDataRow In e.Row.ParentCollection

                        Dim rowIndex As Integer = ultraDataRow.Index

                        ' Grid rows past the table's row count stay uninitialized and are loaded
                        ' on demand later.
                        If countCurrent > rowIndex Then
                            InitializeDataRow(ultraDataRow, thisBand, dataTable.Rows(rowIndex))
                        Else
                            Exit For
                        End If

                    Next

                End If

            Catch ex As System.Exception

                Throw New Exception("Error initializing data row", ex)

            End Try

        End Sub

        Private Sub m_UltraData_InitializeRowsCollection(ByVal sender As Object, ByVal e As InitializeRowsCollectionEventArgs) Handles m_UltraData.InitializeRowsCollection

            Dim band As String = String.Empty
            Dim primary As String = String.Empty

            Try

                band = e.Rows.Band.Key
                primary = PrimaryBand.Key

                If band = primary Then
                    ' The primary band is sized from its row count. Child collections start with
                    ' one row, which triggers the on-demand child request.
                    e.Rows.SetCount(PrimaryBand.RowCount, True)
                Else
                    e.Rows.SetCount(1, True)
                End If

            Catch ex As Exception

                ex.Data.Add("Row band key", band)
                ex.Data.Add("Primary band key", primary)
                Throw

            End Try

        End Sub

        Private Sub m_UltraData_RowAdded(ByVal sender As Object, ByVal e As RowAddedEventArgs) Handles m_UltraData.RowAdded

            Dim bandKeyWithNewRow As String = e.Row.Band.Key
            Dim thisBand As ZenleMexBand = PrimaryBand.GetChildBandByKey(bandKeyWithNewRow)
            ' The Tag links the grid row to its row manager; RowDeleting reads it back.
            thisBand.PendingAddRow = thisBand.RowFactory.CreateRowManagerForNewRow(e.Row)
            e.Row.Tag = thisBand.PendingAddRow

            Dim addedArgs As New AfterRowAddedEventArgs
            addedArgs.e = e
            addedArgs.uniqueBand = thisBand
            addedArgs.rowManagerForNewRow = thisBand.PendingAddRow

            RaiseEvent AfterRowAdded(sender, addedArgs)

            ' Values set by AfterRowAdded handlers become the new row's initial values.
            thisBand.PendingAddRow.RememberCurrentValuesAsInitialValues()

            RaiseEvent AfterDataChanged()

        End Sub

        Private Sub m_UltraData_RowAdding(ByVal sender As Object, ByVal e As RowAddingEventArgs) Handles m_UltraData.RowAdding

            Dim bandKeyWithNewRow As String = e.Rows.Band.Key
            Dim uniqueBand As ZenleMexBand = PrimaryBand.GetChildBandByKey(bandKeyWithNewRow)

            ' Only one incomplete new row per band is allowed at a time.
            If uniqueBand.HasPendingAddRow(False) = True Then

                e.Cancel = True

                DisplayMessage.ShowMessage("Please fill out all of the required information in the previously added row before adding another new row", MsgBoxStyle.Information, Nothing)

                ' The pending row is activated only when no row is active, so the user's current
                ' row is not changed.
                If m_ultraGridControl.ActiveRow Is Nothing Then
                    m_ultraGridControl.ActiveRow = uniqueBand.PendingAddRow.RelatedGridRow
                End If

            End If

        End Sub

        Private Sub m_UltraData_RowDeleted(ByVal sender As Object, ByVal e As RowDeletedEventArgs) Handles m_UltraData.RowDeleted

        End Sub

        Private Sub m_UltraData_RowDeleting(ByVal sender As Object, ByVal e As RowDeletingEventArgs) Handles m_UltraData.RowDeleting

            Dim result As Integer = 1

            Dim rowManager As UniqueRowManager = e.Row.Tag
            ' The DataRow is deleted before AfterRowDeleting is raised, so handlers see it as
            ' already deleted and may undo it. The check below reads the state they leave behind.
            rowManager.RelatedDataRow.Delete()

            Try

                RaiseEvent AfterRowDeleting(sender, e)

            Catch ex As Exception

                DisplayMessage.ShowErrorForm(m_ultraGridControl.FindForm, ex, ExceptionMessageBoxSymbol.Error, "")

            End Try

            ' Deleting an Added DataRow detaches it instead of marking it Deleted. So a new,
            ' unsaved row is removed from the grid, while a saved row stays visible and is struck
            ' through until the change is saved.
            If rowManager.RelatedDataRow.RowState = DataRowState.Deleted Then
                Dim row As UltraGridRow = rowManager.RelatedGridRow
                row.Appearance.FontData.Strikeout = Infragistics.Win.DefaultableBoolean.True
                e.Cancel = True
            End If

            RaiseEvent AfterDataChanged()

        End Sub

        Private Sub m_ultraGridControl_AfterColPosChanged(ByVal sender As Object, ByVal e As AfterColPosChangedEventArgs) Handles m_ultraGridControl.AfterColPosChanged

            'skip if initializing or initial load of multiple rows
            'if you refactor, beware initial load code.  It is the column position
            'event being raised during column initialization.
            If m_inAfterDataLoad Then
                Exit Sub
            End If

            ' The band is taken from the first moved header; all headers in the event are treated
            ' as belonging to it.
            Dim gridBand As UltraGridBand = e.ColumnHeaders(0).Band

            If UserSettingsSupported(gridBand) = False Then
                Exit Sub
            End If

            Dim dataBand As ZenleMexBand = PrimaryBand.GetChildBandByKey(gridBand.Key)
            If dataBand Is Nothing Then Exit Sub

            ' Current grid widths are written to the data columns before the settings update, so
            ' saved settings include any resize.
            FixActiveColumnWidths(gridBand, dataBand)

            CreateDisplayManager()

            m_displayManager.Update(gridBand.Columns, dataBand.InitialModelState, Nothing, DisplayCustomizationManager.UpdateScope.Myself, Nothing, Nothing, Nothing)

        End Sub

        Private Sub FixActiveColumnWidths(ByVal gridBand As UltraGridBand, ByVal dataBand As ZenleMexBand)

            Try

                For Each dataColumn As DataColumn In dataBand.PrimaryDataTable.Columns

                    ' Data columns with no matching grid column are skipped.
                    If gridBand.Columns.Exists(dataColumn.ColumnName) = False Then
                        Continue For
                    End If

                    Dim gridColumn As UltraGridColumn = gridBand.Columns(dataColumn.ColumnName)

                    'The active width (the width currently set for the column in the UI)
                    Dim activeColumnWidth As Integer = gridColumn.Width

                    'The column width for the column as stored in the data band
                    Dim storedColumnWidth As Integer? = Unique.CAIRS.Common.Display.Properties.ColumnWidth(dataColumn)

                    'If the column widths are different, update the column width so that the
                    'active width is the stored width.  Note that in most cases the stored
                    'width will be null since the width is rarely set in the data band, but
                    'if it has been modified in SavedSearchDataCheck then the active width
                    'will be the "true" width of the column.
                    If storedColumnWidth <> activeColumnWidth Then
                        ' A null stored width makes the comparison above Nothing, which If treats
                        ' as False. So this runs only for columns that already have a stored
                        ' width.
                        Unique.CAIRS.Common.Display.Properties.ColumnWidth(dataColumn) = activeColumnWidth
                    End If

                Next

            Catch ex As Exception

                ' Only the first width error is reported for this controller, and only in debug
                ' mode. Later errors are ignored.
                If m_hasResizeError = True Then
                    Exit Sub
                Else
                    m_hasResizeError = True
                End If

                If Main.DebugMode Then
                    DisplayMessage.ShowErrorForm(Nothing, ex, ExceptionMessageBoxSymbol.Error, "")
                End If

            End Try


        End Sub

        Private Sub m_ultraGridControl_AfterRowActivate(ByVal sender As Object, ByVal e As EventArgs) Handles m_ultraGridControl.AfterRowActivate

            Dim toDo As Integer = 1

        End Sub

        Private Sub m_ultraGridControl_AfterRowInsert(ByVal sender As Object, ByVal e As RowEventArgs) Handles m_ultraGridControl.AfterRowInsert

            RelateUltraGridRowToRowManager(e.Row)

            If ManageDropdownsPerCell Then
                LoadAllDropdownsForRow(e.Row, Nothing)
            End If

        End Sub

        Private Sub m_ultraGridControl_AfterRowLayoutItemResized(ByVal sender As Object, ByVal e As AfterRowLayoutItemResizedEventArgs) Handles m_ultraGridControl.AfterRowLayoutItemResized

            ' m_displayManager is used here as-is; it is created only in AfterColPosChanged.
            Dim gridBand As UltraGridBand = m_displayManager.GetGridBandFromRowLayoutItem(e.RowLayoutItem)

            If UserSettingsSupported(gridBand) = False Then
                Exit Sub
            End If

            Dim dataBand As ZenleMexBand = PrimaryBand.GetChildBandByKey(gridBand.Key)
            If dataBand Is Nothing Then Exit Sub

            FixActiveColumnWidths(gridBand, dataBand)

            m_displayManager.Update(gridBand.Columns, dataBand.InitialModelState, Nothing, DisplayCustomizationManager.UpdateScope.Myself, Nothing, Nothing, Nothing)


        End Sub

        Private Sub m_ultraGridControl_AfterSelectChange(ByVal sender As Object, ByVal e As AfterSelectChangeEventArgs) Handles m_ultraGridControl.AfterSelectChange

            RaiseEvent RowSelected(sender)

        End Sub

        Private Sub m_ultraGridControl_AfterSortChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BandEventArgs) Handles m_ultraGridControl.AfterSortChange
            Dim dataBand As ZenleMexBand = PrimaryBand.GetChildBandByKey(e.Band.Key)
            ' Only the first sorted column is used for the sort order and saved settings.
            If dataBand Is Nothing OrElse e.Band.SortedColumns.Count < 1 Then
                Exit Sub
            End If

            If Not dataBand.UpdateSortOrder(e.Band.SortedColumns(0), True) Then Exit Sub
            ' The sort is saved locally only when the Save_Column_Sort_Order system setting is on,
            ' which defaults to off.
            If Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Save_Column_Sort_Order", False) Then SaveSortOrderToLocalStorage(dataBand.InitialModelState)

            ' With server-side sort, the current search is run again so the server returns rows in
            ' the new order.
            If Me.UseServerSideSort Then
                Me.Search(dataBand, dataBand.SearchText, True, True)
            End If
        End Sub

        Private Sub SaveSortOrderToLocalStorage(p_modelState As ModelState)
            Dim sortManager As New IsolatedStorageScreenSort()
            If sortManager.UseSortScreenLocalStorage Then
                ' The stored entry is keyed by the model state and grid parameters, so each screen
                ' and search keeps its own order.
                Dim orderByClause As String = ObjectToCStr(p_modelState.HashTable("OrderByClause"))
                Dim sortKeyParams As IsolatedStorageScreenSort.SortKeyParams = GetSortKeyParameters(p_modelState, m_ultraGridControl)
                Dim paramSearchKey As String = sortKeyParams.Key
                sortManager.Append(paramSearchKey, orderByClause)

            End If


        End Sub

        Private Sub m_ultraGridControl_BeforeSelectChange(ByVal sender As Object, ByVal e As BeforeSelectChangeEventArgs) Handles m_ultraGridControl.BeforeSelectChange

            ' RowSelected is raised both before and after a selection change, so handlers run
            ' twice per change. On the first run the new selection is not yet applied.
            RaiseEvent RowSelected(sender)

        End Sub

    End Class
End Namespace
