' Runs a phone book listing search and shows the results. LoadDetails starts two async loads: the
' frequent listings and the criteria model. LoadCriteriaComplete then sets up the criteria grid
' and replays any title picked while loading. Each committed criteria edit, and each title picked
' from the frequent listings, calls LoadResultsAsync. That copies the criteria row into a DTO and
' rebuilds m_treeSearch over grdResults. When the tree's events fire, the first or chosen row goes
' into amcResult and the row count goes into the status bar.
Imports CAIRS.Print
Imports Unique.Utilities
Imports Unique.Cairs.ApplicationLogic
Imports CAIRS.ControlUtilities
Imports System.Windows.Forms.Integration
Imports CAIRS.ControlUtilities.GridTreeController

Partial Public Class FrmPhoneBookSearchDetail
    Inherits FrmGenericEditDetails

    ''' <summary>
    ''' Title picked before the form was loaded. LoadCriteriaComplete runs it as an exact-tag search
    ''' and then clears it.
    ''' </summary>
    Private m_cachedTitleSelected As String
    ''' <summary>
    ''' Title searched before the form was loaded. It is run as a non-exact search, and only when no
    ''' selected title is cached.
    ''' </summary>
    Private m_cachedTitleSearched As String

    Public Sub New()
        ' The begin key is the same model key that LoadDataAsync requests for the criteria.
        MyBase.New(New Unique.CAIRS.Common.ActionSetBase() With {.AddBeginActionKey = "PhoneBookListing.SELECT.GetCriteria"}, Nothing, False)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        amcDetails = amcSearch
        m_isLoadingAsync = True

        'Warning.. If LoadDataAsync ends up loading stuff, particularly g
        'Warning.. grid combos, then the grid may be left in an odd state.

        AddHandler Me.FrequentListingsControl1.TitleSelected, AddressOf Me.TitleSelected
        ' Both handlers end in SearchOnTag and differ only in whether the tag must match exactly.
        AddHandler Me.FrequentListingsControl1.TitleSearched, AddressOf Me.TitleSearched

        Me.FormLayoutVersion = 1
        Me.FormLayoutUltraDockManager = Me.UltraDockManager1
    End Sub

    ''' <summary>
    ''' Clearing both caches first means only the latest title is kept. If the form is not loaded
    ''' yet, the title waits here and LoadCriteriaComplete later searches it as "=Title".
    ''' </summary>
    Private Sub TitleSelected(ByVal sender As Object, ByVal e As Unique.CAIRS.WPF.PhoneBook.TitleSelectedEventArgs)
        Dim selectedTitle As String = e.Item.Title

        Me.m_cachedTitleSearched = String.Empty
        Me.m_cachedTitleSelected = String.Empty
        If Me.IsLoaded Then
            SearchOnTag(selectedTitle, True)
        Else
            Me.m_cachedTitleSelected = selectedTitle
        End If
    End Sub

    ''' <summary>
    ''' Same flow as TitleSelected, but the title is sent without the "=" prefix, so the tag match
    ''' is not exact.
    ''' </summary>
    Private Sub TitleSearched(ByVal sender As Object, ByVal e As Unique.CAIRS.WPF.PhoneBook.TitleSelectedEventArgs)
        Dim selectedTitle As String = e.Item.Title

        Me.m_cachedTitleSearched = String.Empty
        Me.m_cachedTitleSelected = String.Empty
        If Me.IsLoaded Then
            SearchOnTag(selectedTitle, False)
        Else
            Me.m_cachedTitleSearched = selectedTitle
        End If
    End Sub

    ''' <summary>
    ''' Writes the title into one criteria field, then starts the search. With search-all on,
    ''' isExactTag is ignored and the title goes to Search_All. Otherwise it goes to
    ''' Frequent_Search_Tag, for example "Plumber" becomes "=Plumber" when exact and stays "Plumber"
    ''' when not.
    ''' </summary>
    Private Sub SearchOnTag(ByVal title As String, ByVal isExactTag As Boolean)
        'set the searchkey and load result
        If m_searchTagSearchAll Then
            ' ToString on the enum member gives its name, which is used as the criteria column
            ' name.
            amcSearch.CurrentFieldValue(CType(Unique.CAIRS.Common.Schema.PhoneBookSearchCriteria.Fields.Search_All, Unique.CAIRS.Common.Schema.PhoneBookSearchCriteria.Fields).ToString(), True) = title
        Else
            If isExactTag Then
                amcSearch.CurrentFieldValue(CType(Unique.CAIRS.Common.Schema.PhoneBookSearchCriteria.Fields.Frequent_Search_Tag, Unique.CAIRS.Common.Schema.PhoneBookSearchCriteria.Fields).ToString(), True) = "=" & title
            Else
                amcSearch.CurrentFieldValue(CType(Unique.CAIRS.Common.Schema.PhoneBookSearchCriteria.Fields.Frequent_Search_Tag, Unique.CAIRS.Common.Schema.PhoneBookSearchCriteria.Fields).ToString(), True) = title
            End If
        End If
        ' The field value is set first because LoadResultsAsync reads it back from row 0 of the
        ' display table.
        LoadResultsAsync()
    End Sub

    ''' <summary>
    ''' Every committed edit in the criteria grid runs the search again right away.
    ''' </summary>
    Private Sub amcSearch_GridAfterCellUpdate(ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles amcSearch.GridAfterCellUpdate
        LoadResultsAsync()
    End Sub

    ''' <summary>
    ''' All three overloads ignore their arguments, reload the criteria from scratch and return True
    ''' before the async load finishes.
    ''' </summary>
    Public Overrides Function LoadDetails(detailRecordGuid As System.Guid) As Boolean
        LoadDataAsync()
        Return True
    End Function

    Public Overrides Function LoadDetails(detailRecordGuid As Guid, parentSearchGuid As System.Guid) As Boolean
        LoadDataAsync()
        Return True
    End Function

    Public Overrides Function LoadDetails(detailRecordValue As Object, detailRecordStateKey As String) As Boolean
        LoadDataAsync()
        Return True
    End Function

    ''' <summary>
    ''' Resets criteria and results without reloading the model. It does nothing until
    ''' LoadCriteriaComplete has marked the form loaded. m_isLoaded stays False during the reset, so
    ''' a nested call exits early, and is set back to True at the end.
    ''' </summary>
    Friend Sub ClearSearch()
        If Not m_isLoaded Then Exit Sub
        m_isLoaded = False
        amcResult.LoadException = New Unique.CoreBase.Exceptions.InformationMessageException("(Search to view results.)")
        ObjectHelper.DestroyObject(Me.m_treeSearch)
        Me.grdResults.LoadException = New Unique.CoreBase.Exceptions.InformationMessageException("(Search to view results.)")
        Dim displayKey As Unique.CAIRS.Common.Display.Keys.PhoneBookSearchCriteria.DisplayInsertUpdate
        displayKey = New Unique.CAIRS.Common.Display.Keys.PhoneBookSearchCriteria.DisplayInsertUpdate()
        Dim autoFillField As Dictionary(Of String, Unique.CAIRS.Common.Display.Interfaces.DisplayItemBase.AutoFillField) = displayKey.GetAutoFillFields()
        ' A column is reset to DBNull only if it has an autofill entry set to Always or CopyAdd.
        ' Columns set to Never or CopyAddOther, and columns with no entry, keep their values.
        For Each column As DataColumn In amcSearch.DisplayTable.Columns
            Dim autoFillOption As Unique.CAIRS.Common.Display.Interfaces.DisplayItemBase.AutoFillField = Nothing
            Dim fillValue As Boolean = False
            If autoFillField.TryGetValue(column.ColumnName, autoFillOption) Then
                Select Case autoFillOption.AllowFill
                    Case Unique.CAIRS.Common.Display.Interfaces.DisplayItemBase.AutoFillField.FillOption.Never
                        fillValue = False
                    Case Unique.CAIRS.Common.Display.Interfaces.DisplayItemBase.AutoFillField.FillOption.Always
                        fillValue = True
                    Case Unique.CAIRS.Common.Display.Interfaces.DisplayItemBase.AutoFillField.FillOption.CopyAdd
                        fillValue = True
                    Case Unique.CAIRS.Common.Display.Interfaces.DisplayItemBase.AutoFillField.FillOption.CopyAddOther
                        fillValue = False
                End Select
            End If
            If fillValue Then
                Me.amcSearch.CurrentFieldValue(column.ColumnName, True) = DBNull.Value
            End If
        Next
        Me.FrequentListingsControl1.ClearSearch()
        m_isLoaded = True
    End Sub

    ''' <summary>
    ''' Set by UpdateSearchTagSearchAllOption and read by SearchOnTag to choose the field that takes
    ''' a title.
    ''' </summary>
    Private m_searchTagSearchAll As Boolean
    ''' <summary>
    ''' Search Result: shows use the first tags searchAll , 
    ''' or just Tags  (false), Frequent Tags (true)
    ''' </summary>
    ''' <param name="shouldSearchAll"></param>
    ''' <remarks></remarks>
    Friend Sub UpdateSearchTagSearchAllOption(ByVal shouldSearchAll As Boolean)
        Me.m_searchTagSearchAll = shouldSearchAll
    End Sub

    ''' <summary>
    ''' Clears m_isLoaded, which only a successful LoadCriteriaComplete sets back to True. It also
    ''' puts the results back to the placeholder message and destroys the old tree controller before
    ''' asking for the criteria model.
    ''' </summary>
    Private Sub LoadDataAsync()
        m_isLoaded = False
        Me.FrequentListingsControl1.LoadDataAsync()
        amcResult.LoadException = New Unique.CoreBase.Exceptions.InformationMessageException("(Search to view results.)")
        ObjectHelper.DestroyObject(m_treeSearch)
        Me.grdResults.LoadException = New Unique.CoreBase.Exceptions.InformationMessageException("(Search to view results.)")
        'Only place where it prob works, only place where this works is if there are no grid combos on the edit detail
        Dim modelCriteria As New Unique.Utilities.ModelState("PhoneBookListing.SELECT.GetCriteria")
        Me.m_modelState = modelCriteria
        ' LoadCriteriaComplete runs when the model arrives and sets LoadException again, replacing
        ' the loading message.
        WinController.TransferControlAsync(modelCriteria, AddressOf Me.LoadCriteriaComplete)
        amcSearch.LoadException = New Unique.CoreBase.Exceptions.InformationMessageException("Loading ...")

    End Sub

    ''' <summary>
    ''' This search form never reports unsaved changes.
    ''' </summary>
    Public Overrides ReadOnly Property HasChanges() As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' If the model carries an exception, it is shown on amcSearch and the method exits. In that
    ''' case m_isLoaded stays False and the cached titles are kept. Otherwise the grid is
    ''' initialized, PhoneListActiveOnly defaults to True, any cached title is searched, and the
    ''' form is marked loaded. A thrown exception is also shown on amcSearch.
    ''' </summary>
    Private Sub LoadCriteriaComplete(ByVal sender As Object, ByVal modelCriteria As Unique.Utilities.ModelState)
        Try
            'for some reason, models for Load Details dont get deployed - so does the initialize.
            m_modelState = modelCriteria
            amcSearch.LoadException = modelCriteria.Exception
            If Not modelCriteria.Exception Is Nothing Then
                Exit Sub
            End If

            amcSearch.Initialize(modelCriteria)
            Dim dto As New Unique.CAIRS.Common.Schema.PhoneBookSearchCriteria
            amcSearch.CurrentFieldValue(dto.Fn(Unique.CAIRS.Common.Schema.PhoneBookSearchCriteria.Fields.PhoneListActiveOnly), True) = True

            CType(Me.ParentForm, FrmGenericEditMain).DataFillManageFocusChange(Me.amcDetails)

            ' A selected title wins over a searched one. The event handlers clear both caches
            ' before setting either, so normally only one is set.
            If Not String.IsNullOrEmpty(Me.m_cachedTitleSelected) Then
                SearchOnTag(Me.m_cachedTitleSelected, True)
            ElseIf Not String.IsNullOrEmpty(Me.m_cachedTitleSearched) Then
                SearchOnTag(Me.m_cachedTitleSearched, False)
            End If

            Me.m_cachedTitleSelected = String.Empty
            Me.m_cachedTitleSearched = String.Empty
            m_isLoaded = True
        Catch ex As Exception
            amcSearch.LoadException = ex
        End Try
    End Sub

#Region "Property m_treeSearch"
    ''' <summary>
    ''' WithEvents lets the Handles clauses below follow whichever controller is assigned here, so
    ''' each rebuilt controller raises the same handlers.
    ''' </summary>
    Private WithEvents m_treeSearch As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController
#End Region
    ''' <summary>
    ''' Replaces the result tree with a new controller bound to grdResults. It loads asynchronously
    ''' with two constants: the criteria DTO and a SavedSearch_NotManaged flag. Errors are shown in
    ''' an error form, not rethrown.
    ''' </summary>
    Private Sub LoadResultsAsync()

        Try
            ' Commits any pending edit in the active cell, so the value is in the DisplayTable row
            ' before it is copied.
            amcSearch.UpdateActiveCell()
            Dim dto As Unique.DTO.Table.PhoneBookSearchCriteria.DTOBasic = Unique.CoreBase.DTO.Transfer.From.DataRow(Of Unique.DTO.Table.PhoneBookSearchCriteria.DTOBasic)(amcSearch.DisplayTable.Rows(0))
            ' The previous controller is destroyed before a new one is built over the same grid.
            ObjectHelper.DestroyObject(Me.m_treeSearch)
            Me.m_treeSearch = New CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController(Me.grdResults.uGrid, _
                New CAIRS.ControlUtilities.Generic.UniqueActionSet("PhoneBookListing.LIST.SearchByCriteria", Nothing, Nothing, Nothing, Nothing, "Search Results"))
            Dim modelStateItems As New List(Of Unique.Utilities.UniqueModelStateItem)
            modelStateItems.Add(Unique.Utilities.UniqueModelStateItem.CreateForConstant( _
                "PhoneBookSearchCriteria", dto, True, True))
            modelStateItems.Add(Unique.Utilities.UniqueModelStateItem.CreateForConstant( _
                "SavedSearch_NotManaged", True, True, True))
            Me.m_treeSearch.LoadDataAsync(modelStateItems)
            Me.grdResults.LoadException = Nothing
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Exclamation, "")
        End Try
    End Sub

    ''' <summary>
    ''' Shows the first result row automatically. With no rows, amcResult keeps what it showed
    ''' before.
    ''' </summary>
    Private Sub m_treeSearch_AfterDataLoaded(ByVal sender As Object, ByVal e As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeSearch.AfterDataLoaded
        ' set it to the first ROW
        Dim dataSet As DataSet = Me.m_treeSearch.PrimaryDataSet
        If ADOMod.IsDatasetWithRows(dataSet) = False Then
            Exit Sub
        End If

        Dim drSelected As DataRow = dataSet.Tables(0).Rows(0)
        ShowSelectedResult(drSelected)

    End Sub

    ''' <summary>
    ''' Clone copies only the schema, and ItemArray copies the values, so a row from another table
    ''' can be added. AcceptChanges marks it unchanged. The band's initial model state is then
    ''' shallow-copied with its "DataSet" entry set to this one-row set, so amcResult is initialized
    ''' with only the chosen row.
    ''' </summary>
    Private Sub ShowSelectedResult(ByVal drSelected As DataRow)
        Dim dataSet As DataSet = Me.m_treeSearch.PrimaryDataSet
        Dim selectedResultDataSet As DataSet = dataSet.Clone
        selectedResultDataSet.Tables(0).Rows.Add(drSelected.ItemArray)

        selectedResultDataSet.AcceptChanges()
        ' turn the data into a modelState so we can initialize
        Dim modelState As Unique.Utilities.ModelState = Me.m_treeSearch.PrimaryBand.InitialModelState.ShallowCopy()
        modelState.HashTable("DataSet") = selectedResultDataSet
        Me.amcResult.Initialize(modelState)
    End Sub

    ''' <summary>
    ''' ActiveRowManager can be Nothing. In that case the detail pane is left unchanged.
    ''' </summary>
    Private Sub m_treeSearch_RowSelected(ByVal sender As Object) Handles m_treeSearch.RowSelected
        Dim relatedRowManager As CAIRS.ControlUtilities.GridTreeController.UniqueRowManager = Me.m_treeSearch.ActiveRowManager
        If Not relatedRowManager Is Nothing Then
            ShowSelectedResult(relatedRowManager.RelatedDataRow)
        End If
    End Sub

    ''' <summary>
    ''' Shows the primary band's row count, for example 12 rows gives "Total Results: 12".
    ''' </summary>
    Private Sub m_treeSearch_DataLoaded(ByVal sender As Object, ByVal e As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeSearch.DataLoaded
        Dim value As Integer = m_treeSearch.PrimaryBand.RowCount
        Me.stbResultCount.Text = "Total Results: " + value.ToString
    End Sub

End Class
