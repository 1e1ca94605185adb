Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinDataSource
Imports CAIRS.ControlUtilities.Generic

Namespace ControlUtilities.GridTreeController

    ''' <summary>
    ''' The start of the tree list: the controller is made for a grid and the action set of its
    ''' top band, loads the top band's rows for a parent record or search criteria (at once or in
    ''' the background) into the UltraDataSource the grid shows, and reloads them. The rows' data
    ''' then comes block by block as the grid asks for it (the other parts of this class).
    ''' </summary>
    Partial Public Class UniqueGridTreeController

#Region "Events"
        Public Event AfterBuildContextMenu As AfterBuildContextMenuEventHandler
        Public Event AfterDataLoaded As AfterDataLoadedEventHandler
        Public Event AfterFirstSearchAttempt As AfterFirstSearchAttemptEventHandler
        Public Event AfterSaveData As AfterSaveDataEventHandler
        Public Event BeforeAccessChildBands As BeforeAccessChildBandsEventHandler
        Public Event BeforeAddDeleteActionsToContextMenu As BeforeAddDeleteActionsToContextMenuEventHandler
        Public Event BeforeBuildContextMenu As BeforeBuildContextMenuEventHandler
        Public Event BeforeCellActive As BeforeCellActiveEventHandler
        Public Event BeforeCellUpdate As BeforeCellUpdateEventHandler
        Public Event BeforeDataReload As BeforeDataReloadEventHandler
        Public Event BeforeLoadDropdownBuildModel As BeforeLoadDropdownBuildModelEventHandler
        Public Event BeforeSearch As BeforeSearchEventHandler
        Public Event DataLoaded As DataLoadedEventHandler
        Public Event DataSaved As DataSavedEventHandler
        Public Event DoubleClickRow As DoubleClickRowEventHandler
        Public Event KeypressForValidatingField As KeypressForValidatingFieldEventHandler
        Public Event LoadDataFailed As LoadDataFailedEventHandler
        Public Event LoadData_BeforeDataLoaded As LoadData_BeforeDataLoadedEventHandler
#End Region

        ''' <summary>A tree list on this grid whose top band lists the records of the action set.</summary>
        Public Sub New(ByVal grid As UltraGrid, ByVal actionSet As UniqueActionSet)
            MyBase.New()
            m_ultraGridControl = grid
            m_UltraData = New UltraDataSource()
            m_primaryBand = New ZenleMexBand(Me, actionSet)
            InitializeGrid()
        End Sub

        ''' <summary>A tree list on the grid of a list control whose top band lists the records of the action set.</summary>
        Public Sub New(ByVal grid As GridControl, ByVal actionSet As UniqueActionSet)
            Me.New(grid.UltraGrid, actionSet)
        End Sub

        ''' <summary>A tree list whose top band is run by a band manager of the form's own (its action set and row managers).</summary>
        Public Sub New(ByVal grid As UltraGrid, ByVal bandManager As ZenleMexBand.UniqueBandManager)
            MyBase.New()
            m_ultraGridControl = grid
            m_UltraData = New UltraDataSource()
            m_primaryBand = New ZenleMexBand(Me, bandManager)
            InitializeGrid()
        End Sub

        ''' <summary>Loads the records of the top band the data source loads itself (a custom load, e.g. from a file).</summary>
        Public Sub New(ByVal grid As UltraGrid, ByVal actionSet As UniqueActionSet, ByVal customLoad As LoadDataDelegate)
            Me.New(grid, actionSet)
            m_customLoadDelegate = customLoad
        End Sub

        ''' <summary>The grid row the user is on.</summary>
        Public ReadOnly Property ActiveRow As UltraGridRow
            Get
                Return m_ultraGridControl.ActiveRow
            End Get
        End Property

        ''' <summary>The row manager of the grid row the user is on (Nothing when none).</summary>
        Public ReadOnly Property ActiveRowManager As UniqueRowManager
            Get
                If m_ultraGridControl.ActiveRow Is Nothing Then Return Nothing
                Return RowManagerForGridRow(m_ultraGridControl.ActiveRow)
            End Get
        End Property

        Public ReadOnly Property IsDataInitialized As Boolean
            Get
                Return m_dataInitialized
            End Get
        End Property

        ''' <summary>Each cell's drop-down list is loaded for its row (the lists depend on other fields of the row).</summary>
        Public Property ManageDropdownsPerCell As Boolean

        ''' <summary>
        ''' Loads every row of a collection that has not been loaded yet (rather than block by block
        ''' as the grid shows them), e.g. before rows are dropped among them. Returns False when a
        ''' load failed; showErrors tells the user why. A progress manager, when given, counts the rows as they load.
        ''' Rows Nothing loads the whole tree: the top rows and, under each row, the rows of every child band.
        ''' </summary>
        Public Function FetchAllDataFromServer(ByVal rows As UltraDataRowsCollection, ByVal showErrors As Boolean, Optional ByVal progress As CAIRS.ControlUtilities.ProgressManager.ProgressBase = Nothing) As Boolean
            Dim wholeTree As Boolean = rows Is Nothing
            If wholeTree Then rows = m_UltraData.Rows
            Dim bandProgress As CAIRS.ControlUtilities.ProgressManager.BandProgressItem = Nothing
            If progress IsNot Nothing Then
                bandProgress = progress.BeginProgressForBand(rows.Count)
                progress.UpdateProgressText()
            End If
            Try
                FetchAllDataFromServer_Rows(rows, wholeTree, bandProgress, progress)
                Return True
            Catch ex As Exception
                If showErrors Then DisplayMessage.ShowErrorForm(Me.ParentForm, ex)
                Return False
            Finally
                If progress IsNot Nothing Then progress.FinishProgressForBand(bandProgress)
            End Try
        End Function

        ''' <summary>
        ''' Loads the rows not loaded yet (by index: a child collection's first row, once loaded, sets
        ''' the collection's real count) and, with childRowsToo, each loaded row's child rows beneath it.
        ''' </summary>
        Private Sub FetchAllDataFromServer_Rows(ByVal rows As UltraDataRowsCollection, ByVal childRowsToo As Boolean, ByVal bandProgress As CAIRS.ControlUtilities.ProgressManager.BandProgressItem, ByVal progress As CAIRS.ControlUtilities.ProgressManager.ProgressBase)
            Dim index As Integer = 0
            While index < rows.Count
                Dim row As UltraDataRow = rows(index)
                If Not IsRowInitialized(row) Then ManageCellDataRequested_LoadData(row, True)
                If bandProgress IsNot Nothing Then
                    bandProgress.CurrentRecord += 1
                    progress.UpdateProgressText()
                End If
                ' A row whose load failed has no children to fetch (its child rows were cleared).
                Dim withChildRows As Boolean = childRowsToo AndAlso IsRowInitialized(row) AndAlso GetRowManager(row).LoadDataException Is Nothing
                If withChildRows Then RaiseEvent BeforeAccessChildBands(Me, New BeforeAccessChildBandsEventArgs(GetRowManager(row).RelatedBand))
                If withChildRows AndAlso GetRowManager(row).RelatedBand.HasChildBand Then
                    For Each childBand As ZenleMexBand In GetRowManager(row).RelatedBand.ChildBandList
                        FetchAllDataFromServer_Rows(row.GetChildRows(childBand.RelatedUltraDataBand), True, Nothing, Nothing)
                    Next
                End If
                index += 1
            End While
        End Sub

        ''' <summary>Tells the forms a save ran (whether it succeeded).</summary>
        Private Sub OnAfterSaveData(ByVal modelSave As Unique.Utilities.ModelState, ByVal isSuccessful As Boolean)
            RaiseEvent AfterSaveData(Me, New AfterSaveDataEventArgs With {.IsSuccessful = isSuccessful, .ModelData = modelSave})
        End Sub

        ''' <summary>Lets the forms add to the model that loads a drop-down list of a row.</summary>
        Private Sub OnLoadDropdownBuildModel(ByVal modelDropdown As Unique.Utilities.ModelState, ByVal rowManager As UniqueRowManager, ByVal relatedSchema As Unique.Utilities.IClsDataDefinition, ByVal dropdownField As Unique.Utilities.DBField)
            RaiseEvent BeforeLoadDropdownBuildModel(Me, New BeforeLoadDropdownBuildModelEventArgs With {.TreeController = Me, .ModelDropdown = modelDropdown, .RowManager = rowManager, .RelatedSchema = relatedSchema, .DropdownField = dropdownField})
        End Sub

        ''' <summary>The key the sort order of this grid's list is kept under.</summary>
        Private Shared Function GetSortKeyParameters(ByVal modelState As Unique.Utilities.ModelState, ByVal grid As UltraGrid) As IsolatedStorageScreenSort.SortKeyParams
            Return IsolatedStorageScreenSort.SortKeyParams.GetSortKeyParameters(modelState, grid)
        End Function

        #Region "Loading"

        ''' <summary>Loads the records with no parent record (the whole list).</summary>
        Public Function LoadData() As Boolean
            Return LoadData(Guid.Empty)
        End Function

        ''' <summary>Loads the records of a parent record (Guid.Empty: with no parent).</summary>
        Public Function LoadData(ByVal searchGuid As Guid) As Boolean
            Return LoadData(New List(Of Unique.Utilities.UniqueModelStateItem), searchGuid)
        End Function

        ''' <summary>Loads the records the criteria select (and, when given, of a parent record).</summary>
        Public Function LoadData(ByVal customParameters As List(Of Unique.Utilities.UniqueModelStateItem), Optional ByVal searchGuid As Guid = Nothing) As Boolean
            Try
                Dim loadedBefore As Boolean = m_dataInitialized
                LoadData_Begin(customParameters, searchGuid)
                If loadedBefore Then LoadData_RemakeTopRows()
                LoadData_Complete(False)
                Return True
            Catch ex As Exception
                Return LoadData_Failed(ex)
            End Try
        End Function

        ''' <summary>Loads the records in the background, with no parent record.</summary>
        Public Sub LoadDataAsync()
            LoadDataAsync(New List(Of Unique.Utilities.UniqueModelStateItem), Guid.Empty)
        End Sub

        ''' <summary>Loads the records of a parent record in the background (Guid.Empty: with no parent).</summary>
        Public Sub LoadDataAsync(ByVal searchGuid As Guid)
            LoadDataAsync(New List(Of Unique.Utilities.UniqueModelStateItem), searchGuid)
        End Sub

        ''' <summary>Loads the records in the background; DataLoaded and AfterDataLoaded tell when they came.</summary>
        Public Sub LoadDataAsync(ByVal customParameters As List(Of Unique.Utilities.UniqueModelStateItem), Optional ByVal searchGuid As Guid = Nothing)
            Try
                Dim loadedBefore As Boolean = m_dataInitialized
                LoadData_Begin(customParameters, searchGuid)
                If loadedBefore Then LoadData_RemakeTopRows()
            Catch ex As Exception
                LoadData_Failed(ex)
                Exit Sub
            End Try
            ' The grid is bound before the call returns: callers set up band 0's columns right after it.
            LoadDataAsync_Complete()
        End Sub

        Private Sub LoadDataAsync_Complete()
            Try
                LoadData_Complete(True)
            Catch ex As Exception
                LoadData_Failed(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Loads the first data of every band of the tree in one batch (Maintenance.PerformMultipleActions:
        ''' the top band's list with the parent record's GUID and the criteria first, then each child
        ''' band's list with its fixed keys), through the client facade or the custom load, and sets
        ''' each band up on the data source with its list's ModelState (which then holds its DataSet).
        ''' A custom load may replace the top band's model and add child bands with their models.
        ''' A child band whose list cannot answer without its parent row (its model came back with an
        ''' exception or, after one, unanswered) is asked again after its parent band, with the keys of
        ''' that band's first row, as a parent row asks for its child rows (LoadData_BeginChildBand).
        ''' </summary>
        Private Sub LoadData_Begin(ByVal customParameters As List(Of Unique.Utilities.UniqueModelStateItem), ByVal searchGuid As Guid)
            If customParameters Is Nothing Then customParameters = New List(Of Unique.Utilities.UniqueModelStateItem)
            Dim before As New BeforeDataLoadedEventArgs(customParameters)
            RaiseEvent LoadData_BeforeDataLoaded(Me, before)

            m_primaryRecordSearchGuid = searchGuid
            PrimaryBand.ParentRowSearchColumns = customParameters
            Dim modelMain As New Unique.Utilities.ModelState("Maintenance.PerformMultipleActions")
            For Each band As ZenleMexBand In PrimaryBand.GetAllChildBands()
                Dim model As New Unique.Utilities.ModelState(band.Actions.ListActionKey)
                band.TransferChildSearchKeysToModel(model, Nothing)
                If band Is PrimaryBand AndAlso searchGuid <> Guid.Empty Then model.HashTable("GUID") = searchGuid
                If UseLoadOnDemand Then model.HashTable("LoadOnDemand_Request") = String.Empty
                modelMain.ModelList.Add(model)
            Next

            m_myAsyncLoad = New LoadDataInitializerClass With {.ModelMain = modelMain, .CustomParameters = customParameters}
            m_dataInitialized = False
            If m_customLoadDelegate Is Nothing Then
                WinController.TransferControlNoUI(modelMain)
            Else
                m_customLoadDelegate.Invoke(modelMain)
            End If

            m_myAsyncLoad.LstBands = PrimaryBand.GetAllChildBands()
            Dim fromParentRow As New List(Of ZenleMexBand)
            For i As Integer = 0 To m_myAsyncLoad.LstBands.Count - 1
                Dim band As ZenleMexBand = m_myAsyncLoad.LstBands(i)
                Dim model As Unique.Utilities.ModelState = DirectCast(modelMain.ModelList(i), Unique.Utilities.ModelState)
                If band IsNot PrimaryBand AndAlso (model.Exception IsNot Nothing OrElse Not model.HashTable.Contains("DataSet")) Then
                    model = LoadData_BeginChildBand(band)
                    fromParentRow.Add(band)
                End If
                If model.Exception IsNot Nothing Then Throw model.Exception
                If band Is PrimaryBand Then
                    band.Initialize(m_UltraData.Band, model, True)
                Else
                    Dim parentData As UltraDataBand = band.ParentBand.RelatedUltraDataBand
                    band.Initialize(If(parentData.ChildBands.Exists(band.Key), parentData.ChildBands(band.Key), parentData.ChildBands.Add(band.Key)), model, True)
                End If
            Next
            ' Those bands' rows come again, and only under their parent row, when that row asks for its children.
            For Each band As ZenleMexBand In fromParentRow
                band.PrimaryDataTable.Rows.Clear()
            Next
        End Sub

        ''' <summary>
        ''' Asks for the list of a child band with the keys of the first row its parent band loaded (its
        ''' parent band is set up before it), so that the band gets its columns. When its parent band has
        ''' no row, the band starts with an empty table.
        ''' </summary>
        Private Function LoadData_BeginChildBand(ByVal band As ZenleMexBand) As Unique.Utilities.ModelState
            Dim model As New Unique.Utilities.ModelState(band.Actions.ListActionKey)
            Dim parentTable As DataTable = band.ParentBand.PrimaryDataTable
            If parentTable Is Nothing OrElse parentTable.Rows.Count = 0 Then
                Dim emptyData As New DataSet
                emptyData.Tables.Add(New DataTable)
                model.HashTable("DataSet") = emptyData
                Return model
            End If
            Dim parentRow As New UniqueRowManager(band.ParentBand, Nothing)
            parentRow.RelatedDataRow = parentTable.Rows(0)
            band.TransferChildSearchKeysToModel(model, parentRow)
            If UseLoadOnDemand Then model.HashTable("LoadOnDemand_Request") = String.Empty
            Try
                If m_customLoadDelegate Is Nothing Then
                    WinController.TransferControlNoUI(model)
                Else
                    m_customLoadDelegate.Invoke(model)
                End If
            Catch ex As Exception
                model.Exception = ex
            End Try
            Return model
        End Function

        ''' <summary>
        ''' Binds the data source (the top band's rows are made from its loaded DataSet as the grid
        ''' binds; rows past them load block by block as the grid asks) and gives each band its columns.
        ''' </summary>
        Private Sub LoadData_Complete(ByVal loadedAsync As Boolean)
            InitializeDataSource()
            For Each band As ZenleMexBand In m_myAsyncLoad.LstBands
                band.BindBandToTheGrid()
            Next
            m_dataInitialized = True
            m_myAsyncLoad = Nothing
            Dim e As New DataLoadedEventArgs(loadedAsync)
            RaiseEvent DataLoaded(Me, e)
            RaiseEvent AfterDataLoaded(Me, e)
        End Sub

        ''' <summary>Tells the form the load failed; the grid shows the error unless the form handled it.</summary>
        Private Function LoadData_Failed(ByVal ex As Exception) As Boolean
            m_myAsyncLoad = Nothing
            Dim e As New ErrorEventArgs(ex)
            RaiseEvent LoadDataFailed(Me, e)
            If Not e.Handled Then
                m_ultraGridControl.Text = "An error occurred while loading the data: " & ex.Message
                DisplayMessage.ShowErrorForm(Me.ParentForm, ex)
            End If
            Return False
        End Function

        ''' <summary>
        ''' Loads the rows again as LoadData does, with the criteria and parent record of the last load:
        ''' the top band's rows are made anew from the loaded DataSet (a search would empty the list
        ''' down to one row and wait for the grid to ask for the rest).
        ''' </summary>
        Public Function ReloadData() As Boolean
            Dim e As New BeforeDataReloadEventArgs()
            RaiseEvent BeforeDataReload(Me, e)
            If e.Handled Then Return Not e.Failed
            Try
                LoadData_Begin(PrimaryBand.ParentRowSearchColumns, m_primaryRecordSearchGuid)
                LoadData_RemakeTopRows()
                LoadData_Complete(False)
                Return True
            Catch ex As Exception
                Return LoadData_Failed(ex)
            End Try
        End Function

        ''' <summary>
        ''' Makes the top rows anew from the loaded DataSet, for a tree whose grid showed rows before:
        ''' the data source made its top rows collection once, when the grid first asked for it.
        ''' </summary>
        Private Sub LoadData_RemakeTopRows()
            m_ultraGridControl.DataSource = Nothing
            m_UltraData.Rows.SetCount(0, True)
            m_inInitialLoad = True
            Try
                m_UltraData.Rows.SetCount(PrimaryBand.RowCount, True)
            Finally
                m_inInitialLoad = False
            End Try
        End Sub

#End Region

    End Class

End Namespace
