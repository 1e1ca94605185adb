Option Strict On
Option Explicit On
Imports Unique.CAIRS
Imports Unique.Utilities
Imports Unique.Utilities.GlobalSearch
Imports CAIRS.ControlUtilities.Storage.GlobalSearchRecent

''' <summary>
''' The search engine results page (menu entry "Search Results", shown when the search setting
''' is on). It hosts the toolkit's results view (Unique.WPFToolKit.GlobalSearchResults: results,
''' category facets, pager, recent searches and records). The main window opens it when the text
''' of its global search box changes; the search runs on the server (GlobalSearch.LIST with
''' "GlobalSearch.Query", "GlobalSearch.CategoryKey", "ResultStartIndex" and the search tokens; the engine's XML comes
''' back as "GlobalSearch.Results"). Opening a result opens its record through the client's search
''' helper (one record window per category). The recent searches and records are kept in the
''' user's local storage (GlobalSearchRecentPersistenceManager).
''' </summary>
Public Class FrmSearchResultMenu
    Inherits CAIRSMenuForm

    Private ReadOnly m_host As New System.Windows.Forms.Integration.ElementHost With {.Dock = DockStyle.Fill}
    Private WithEvents m_results As New Unique.WPFToolKit.GlobalSearchResults
    Private WithEvents m_menuForm As FrmMenu
    Private ReadOnly m_searchModel As New CAIRS.GlobalSearch.SearchListModelBuilder

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(e)
        Text = "Search Results"
        m_host.Child = m_results
        Controls.Add(m_host)
        Dim recent As GlobalSearchRecent = GlobalSearchRecentPersistenceManager.LoadRecent()
        If recent IsNot Nothing Then
            If recent.RecentSearchQueryList IsNot Nothing Then m_results.RecentSearchQueryList = recent.RecentSearchQueryList
            If recent.RecentRecordList IsNot Nothing Then m_results.RecentRecordList = recent.RecentRecordList
            m_results.DoRefreshRecent()
        End If
        m_menuForm = CAIRS.Main.MenuForm
    End Sub

    ''' <summary>Searches for the main window's current search text when the page opens.</summary>
    Public Overrides Sub LoadData()
        If m_menuForm IsNot Nothing AndAlso Not String.IsNullOrEmpty(m_menuForm.SearchText) Then
            RunSearch(m_menuForm.SearchText, m_menuForm.SearchCategory, 0)
        End If
    End Sub

    Private Sub m_menuForm_SearchTextChanged(srchTxt As String, ctgKey As SearchCategoryDefinition.CategoryKey) Handles m_menuForm.SearchTextChanged
        RunSearch(srchTxt, ctgKey, 0)
    End Sub

    Private Sub RunSearch(ByVal query As String, ByVal category As SearchCategoryDefinition.CategoryKey, ByVal startIndex As Integer)
        If String.IsNullOrWhiteSpace(query) Then
            m_results.DoHideSearchResult()
            Return
        End If
        Dim ms As ModelState = m_searchModel.Build(query, category, startIndex)
        If Not WinController.TransferControl(ms, Me, True) Then
            m_results.SetStatus("The search could not be run.", System.Windows.Media.Brushes.Red)
            Return
        End If
        Dim results As New SearchResultCollection()
        Dim resultXml As String = TryCast(ms.HashTable("GlobalSearch.Results"), String)
        If Not String.IsNullOrEmpty(resultXml) Then results.ParseXML(resultXml)
        results.Query = query
        results.CategoryKey = category
        results.Start = startIndex
        results.IsAutoFuzzySearched = ms.HashTable.Contains("IsAutoFuzzySearched")
        m_results.SearchResultCollection = results
        SaveRecent()
    End Sub

    Private Sub SaveRecent()
        GlobalSearchRecentPersistenceManager.Save(m_results.RecentSearchQueryList, m_results.RecentRecordList)
    End Sub

    Private Sub m_results_OnRecordOpen(srchRslt As SearchResult) Handles m_results.OnRecordOpen
        If srchRslt Is Nothing Then Return
        m_results.AddRecentRecord(srchRslt)
        SaveRecent()
        CAIRS.GlobalSearch.GlobalSearchShared.SearchClientHelper.OpenRecord(srchRslt)
    End Sub

    Private Sub m_results_OnPageNavigate(start As Integer, query As String, categoryKey As SearchCategoryDefinition.CategoryKey) Handles m_results.OnPageNavigate
        RunSearch(query, categoryKey, start)
    End Sub

    Private Sub m_results_OnSelectFacet(categoryKey As SearchCategoryDefinition.CategoryKey) Handles m_results.OnSelectFacet
        If m_results.SearchResultCollection IsNot Nothing Then RunSearch(m_results.SearchResultCollection.Query, categoryKey, 0)
    End Sub

    Private Sub m_results_OnSelectRecentSearch(recentSearchQuery As SearchQuery) Handles m_results.OnSelectRecentSearch
        If recentSearchQuery IsNot Nothing Then RunSearch(recentSearchQuery.SearchText, recentSearchQuery.CategoryKey, 0)
    End Sub

End Class
