' Lets the user enter phone book search criteria, shows the matching listings in a results grid,
' and adds or removes a search tag on every listing that matches those criteria. Loading fetches
' the criteria model asynchronously and initializes the criteria editor, and each committed
' criteria edit rebuilds the results grid. Title events from the frequent-listings control pass an
' IsLoaded check and a Yes/No prompt. They then send the criteria from BuildResultsCriteria, plus
' the title, under an insert or delete action key. m_isLoaded is cleared while criteria load or
' are being reset.
Imports Infragistics.Win.UltraWinGrid
Imports Microsoft.SqlServer.MessageBox
Imports CAIRS.ControlUtilities.GridTreeController
Imports CAIRS.ControlUtilities.Generic
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.WPF.PhoneBook
Imports Unique.Utilities.ADOMod

Public Class FrmBulkPhoneSearchTagDetail
    Inherits FrmGenericEditDetails

#Region "Constructor"
    Public Sub New()
        ' The action set's AddBeginActionKey is the same criteria-selection key that LoadDataAsync
        ' requests.
        MyBase.New(New Unique.CAIRS.Common.ActionSetBase With {.AddBeginActionKey = "PhoneBookListing.SELECT.GetCriteria"}, Nothing, False)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        amcDetails = amcSearch
        m_isLoadingAsync = True
        FrequentListingsControl1.AddDeleteMode = True
        AddHandler FrequentListingsControl1.TitleAdd, AddressOf TitleAdd
        AddHandler FrequentListingsControl1.TitleDelete, AddressOf TitleDelete
        ' TitleSelected goes to the same handler as TitleAdd, so selecting a title also offers to
        ' bulk-add it.
        AddHandler FrequentListingsControl1.TitleSelected, AddressOf TitleAdd

        FormLayoutVersion = 1
        FormLayoutUltraDockManager = UltraDockManager1
    End Sub

#End Region

    Private Sub TitleAdd(sender As Object, e As TitleSelectedEventArgs)
        Dim title As String = e.Item.Title
        ' Events raised before loading finishes are ignored, because building the criteria reads
        ' the first row of the criteria table.
        If IsLoaded Then
            BulkAddTag(title)
        End If
    End Sub

    Private Sub TitleDelete(sender As Object, e As TitleSelectedEventArgs)
        Dim title As String = e.Item.Title
        If IsLoaded Then
            BulkDeleteTag(title)
        End If
    End Sub
    Private Sub BulkAddTag(title As String)
        ' Only an explicit No cancels; any other result goes ahead with the bulk insert.
        If DisplayMessage.ShowMessage("Add search tag, " & title & ", to all matching listings?", MsgBoxStyle.YesNo, Nothing) = MsgBoxResult.No Then Exit Sub
        PerformBulkAction("PhoneBookSearchFrequentListingTag.INSERT", title)
        ' Runs as soon as the request is queued, not in the completion callback, so the title is
        ' added to the list even if the insert later fails.
        FrequentListingsControl1.AddTitleIfMissing(title)
    End Sub

    Private Sub BulkDeleteTag(title As String)
        If DisplayMessage.ShowMessage("Remove search tag, " & title & ", from all matching listings?", MsgBoxStyle.YesNo, Nothing) = MsgBoxResult.No Then Exit Sub
        PerformBulkAction("PhoneBookSearchFrequentListingTag.DELETE", title)
    End Sub

    Private Sub PerformBulkAction(actionKey As String, title As String)
        ' Reusing the search criteria makes the bulk action target the same listings a search with
        ' the current criteria would return.
        Dim items As List(Of Unique.Utilities.UniqueModelStateItem) = BuildResultsCriteria()
        Dim ms As New Unique.Utilities.ModelState(actionKey)
        For Each item In items
            ms.HashTable(item.KeyInModelState) = item.ValueInModelState
        Next
        ' Set after the criteria items, so it overrides any criteria entry that also uses the key
        ' "Title".
        ms.HashTable("Title") = title
        TransferControlAsync(ms, AddressOf PerformBulkActionComplete, "Applying changes for search tag, " & title)

    End Sub

    Private Sub PerformBulkActionComplete(sender As Object, ms As Unique.Utilities.ModelState)
        ' Only failures are reported; on success nothing is shown and the results grid is not
        ' reloaded.
        If ms IsNot Nothing AndAlso ms.Exception IsNot Nothing Then
            DisplayMessage.ShowErrorForm(Me, ms.Exception, ExceptionMessageBoxSymbol.[Error], "")
        End If
    End Sub

    Private Sub amcSearch_GridAfterCellUpdate(e As CellEventArgs) Handles amcSearch.GridAfterCellUpdate
        ' Every committed criteria cell edit re-runs the search.
        LoadResultsAsync()
    End Sub

#Region "Search Display"

#Region "Properties"

    Private WithEvents m_treeSearch As UniqueGridTreeController


    Private Sub m_treeSearch_AfterDataLoaded(sender As Object, e As UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeSearch.AfterDataLoaded
        Dim countDataset As Integer = m_treeSearch.PrimaryBand.RowCount
        stbResultCount.Text = "Total Results: " + countDataset.ToString
        Dim dsSearch As DataSet = m_treeSearch.PrimaryDataSet
        ' With no rows the count still updates, but no result is shown.
        If Not IsDatasetWithRows(dsSearch) Then Return
        Dim drSingle = dsSearch.Tables(0).Rows(0)
        ShowSelectedResult(drSingle)
    End Sub

    Private Sub ShowSelectedResult(drSelected As DataRow)

        Dim dsSearch As DataSet = m_treeSearch.PrimaryDataSet
        ' Clone copies the schema without rows, and adding ItemArray copies values rather than the
        ' row itself, which already belongs to another table. AcceptChanges then marks the single
        ' row as Unchanged.
        Dim dsSelected As DataSet = dsSearch.Clone
        dsSelected.Tables(0).Rows.Add(drSelected.ItemArray)
        dsSelected.AcceptChanges()
        Dim ms As Unique.Utilities.ModelState = m_treeSearch.PrimaryBand.InitialModelState.ShallowCopy
        ms.HashTable("DataSet") = dsSelected

    End Sub

    Private Sub m_treeSearch_RowSelected(sender As Object) Handles m_treeSearch.RowSelected
        Dim rmSelected As UniqueRowManager = m_treeSearch.ActiveRowManager
        If rmSelected Is Nothing Then Return
        ShowSelectedResult(rmSelected.RelatedDataRow)
    End Sub

    Private Sub m_treeSearch_DoubleClickRow(sender As Object, e As UniqueGridTreeController.DoubleClickRowEventArgs) Handles m_treeSearch.DoubleClickRow
        ' Reads the row's "GUID" column as a Guid and opens that listing in a new
        ' FrmPhoneBookMain.
        Dim id As Guid = Unique.Utilities.GuidHelper.ObjectToGuid(e.RowManager("GUID"))
        Dim frmSearchDetail = New FrmPhoneBookMain(Nothing)
        frmSearchDetail.ShowForm(id)
    End Sub

#End Region

#End Region

    Friend Sub ClearSearch()
        ' Does nothing until criteria have loaded. The flag stays False while fields are reset and
        ' is restored at the end.
        If Not m_isLoaded Then Exit Sub
        m_isLoaded = False
        Unique.Utilities.ObjectHelper.DestroyObject(m_treeSearch)
        grdResults.LoadException = New Unique.CoreBase.Exceptions.InformationMessageException("(Search to view results.)")

        Dim searchRecord As New Unique.CAIRS.Common.Display.Keys.PhoneBookSearchCriteria.DisplayInsertUpdate
        Dim autoFillFields As Dictionary(Of String, DisplayItemBase.AutoFillField) = searchRecord.GetAutoFillFields()
        For Each column As DataColumn In amcSearch.DisplayTable.Columns
            Dim autofillField As DisplayItemBase.AutoFillField = Nothing
            Dim allowFill As Boolean = False
            ' Only columns with an auto-fill entry set to Always or CopyAdd are reset. For
            ' example, a Never or CopyAddOther column, or one with no entry, keeps its current
            ' value.
            If (autoFillFields.TryGetValue(column.ColumnName, autofillField)) Then
                With autofillField
                    Select Case .AllowFill
                        Case DisplayItemBase.AutoFillField.FillOption.Never
                            allowFill = False
                        Case DisplayItemBase.AutoFillField.FillOption.Always
                            allowFill = True
                        Case DisplayItemBase.AutoFillField.FillOption.CopyAdd
                            allowFill = True
                        Case DisplayItemBase.AutoFillField.FillOption.CopyAddOther
                            allowFill = False
                    End Select
                End With
            End If
            If allowFill Then
                ' The criteria value becomes DBNull, so it no longer narrows the search.
                amcSearch.CurrentFieldValue(column.ColumnName, True, False, False) = DBNull.Value
            End If
        Next
        FrequentListingsControl1.ClearSearch()

        m_isLoaded = True
    End Sub

#Region "Public Load Details Overrides"

    ''' <summary>
    ''' All three overloads ignore their arguments, reload the criteria, and return True before the
    ''' asynchronous load completes.
    ''' </summary>
    Public Overrides Function LoadDetails(detailRecordGuid As System.Guid) As Boolean
        LoadDataAsync()
        Return True
    End Function

    Public Overrides Function LoadDetails(detailRecordGuid As System.Guid, parentSearchGuid As System.Guid) As Boolean
        LoadDataAsync()
        Return True
    End Function

    Public Overrides Function LoadDetails(detailRecordValue As Object, detailRecordStateKey As String) As Boolean
        LoadDataAsync()
        Return True
    End Function

#End Region

#Region "Load Data"
    Private Sub LoadDataAsync()
        m_isLoaded = False
        FrequentListingsControl1.LoadDataAsync()
        Unique.Utilities.ObjectHelper.DestroyObject(m_treeSearch)
        grdResults.LoadException = New Unique.CoreBase.Exceptions.InformationMessageException("(Search to view results.)")
        Dim ms As New Unique.Utilities.ModelState("PhoneBookListing.SELECT.GetCriteria")
        ' Holds the request until LoadCriteriaComplete replaces it with the returned model.
        m_modelState = ms
        TransferControlAsync(ms, AddressOf LoadCriteriaComplete)
        ' The placeholder is set after the transfer starts, and LoadCriteriaComplete overwrites it
        ' with the result's exception, which is Nothing on success.
        amcSearch.LoadException = New Unique.CoreBase.Exceptions.InformationMessageException("Loading ...")
    End Sub

    Public Overrides ReadOnly Property HasChanges As Boolean
        Get
            ' Criteria edits never count as unsaved changes.
            Return False
        End Get
    End Property

    Private Sub LoadCriteriaComplete(ByVal sender As Object, ByVal modelCriteria As Unique.Utilities.ModelState)
        Try
            m_modelState = modelCriteria
            amcSearch.LoadException = modelCriteria.Exception
            If modelCriteria.Exception Is Nothing Then

                amcSearch.Initialize(modelCriteria, 0, Nothing)
                Dim schemaCriteria As New PhoneBookSearchCriteria
                ' After initialization, the IsAllReceivedLists criterion defaults to True.
                amcSearch.CurrentFieldValue(schemaCriteria.Fn(PhoneBookSearchCriteria.Fields.IsAllReceivedLists, False), True, False, False) = True

                ' Casts the parent to FrmGenericEditMain. If the parent is another type, the cast
                ' throws, the error is shown in the criteria editor, and m_isLoaded stays False.
                CType(Me.ParentForm, FrmGenericEditMain).DataFillManageFocusChange(amcDetails)
                m_isLoaded = True
            End If
        Catch ex As Exception
            amcSearch.LoadException = ex
        End Try
    End Sub


#End Region

#Region "Search Results"

    Private Sub LoadResultsAsync()
        Try
            Dim modelStateItems As List(Of Unique.Utilities.UniqueModelStateItem) = BuildResultsCriteria()

            ' The previous controller is destroyed before a new one is attached to the same grid.
            Unique.Utilities.ObjectHelper.DestroyObject(m_treeSearch)
            m_treeSearch = New UniqueGridTreeController(grdResults.uGrid, New UniqueActionSet("PhoneBookListing.LIST.SearchByCriteria", Nothing, Nothing, Nothing, Nothing, "Search Results"))
            m_treeSearch.LoadDataAsync(modelStateItems)
            ' Clears the "(Search to view results.)" placeholder once a search has started.
            grdResults.LoadException = Nothing
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, ExceptionMessageBoxSymbol.[Error], "")
        End Try
    End Sub

    Private Function BuildResultsCriteria() As List(Of Unique.Utilities.UniqueModelStateItem)

        ' Commits any in-progress cell edit so its value is included in the criteria.
        amcSearch.UpdateActiveCell()
        ' Only the first row of the criteria table is converted into the DTO.
        Dim criteria As Unique.DTO.Table.PhoneBookSearchCriteria.DTOBasic = Unique.CoreBase.DTO.Transfer.From.DataRow(Of Unique.DTO.Table.PhoneBookSearchCriteria.DTOBasic)(amcSearch.DisplayTable.Rows(0))

        Dim modelStateItems As New List(Of Unique.Utilities.UniqueModelStateItem)
        modelStateItems.Add(Unique.Utilities.UniqueModelStateItem.CreateForConstant("PhoneBookSearchCriteria", criteria))
        ' A constant True under "SavedSearch_NotManaged" is sent alongside the criteria on every
        ' search and bulk action.
        modelStateItems.Add(Unique.Utilities.UniqueModelStateItem.CreateForConstant("SavedSearch_NotManaged", True))

        Return modelStateItems
    End Function

#End Region

End Class
