' Shows global search results as a list, a facet list, a status line and a numbered pager, and
' keeps two histories: recent searches and recently opened records. Assigning
' SearchResultCollection drives the whole display: it records the query as a recent search, binds
' the lists, writes the status and rebuilds the pager. Clicks never search or navigate themselves;
' they raise events for the host, which is expected to run the search and assign the new
' collection back. m_lastMaxSearchQuery links DoAddRecentSearch and DoRetainLastMaxRecentSearch,
' and the kept Previous/Next buttons let NavigateNext and NavigatePrevious reuse the pager's own
' checks.
Imports Unique.WPFToolKit
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media
Imports System.Collections.ObjectModel
Imports Unique.Utilities.GlobalSearch

Namespace Global.Unique.WPFToolKit

    Partial Public Class GlobalSearchResults
        Inherits System.Windows.Controls.UserControl

        Protected Friend WithEvents txtblkTitle As TextBlock
        Protected Friend WithEvents lblShortcutHint As Label

        ''' <summary>
        ''' Converts between page numbers and zero-based result offsets, both when building the
        ''' pager and when raising OnPageNavigate.
        ''' </summary>
        Public Const RESULTS_PER_PAGE As Integer = 10
        Const MAX_PAGES_SHOWN As Integer = 10   'Defines the number of possible page buttons
        ''' <summary>
        ''' When an insert pushes the count past this cap, the oldest entry is dropped from the end
        ''' of the list.
        ''' </summary>
        Const MAX_RECENT_SEARCH As Integer = 10
        Const MAX_RECENT_RECORDS As Integer = 10

        Public Event OnRecordOpen(srchRslt As SearchResult)
        Public Event OnSelectFacet(categoryKey As SearchCategoryDefinition.CategoryKey)
        ''' <summary>
        ''' start is a zero-based result offset, so page 3 is sent as 20.
        ''' </summary>
        Public Event OnPageNavigate(start As Integer, query As String, categoryKey As SearchCategoryDefinition.CategoryKey)
        Public Event OnSelectRecentSearch(recentSearchQuery As SearchQuery)

        Dim m_SearchResultCollection As SearchResultCollection
        Public Property RecentSearchQueryList As New ObservableCollection(Of SearchQuery)
        ''' <summary>
        ''' Holds the longest query in a run of typed prefixes, so clearing the search can put the
        ''' fullest text back into the history.
        ''' </summary>
        Dim m_lastMaxSearchQuery As SearchQuery
        Public Property RecentRecordList As New ObservableCollection(Of SearchResult)
        Private Property CurrentPage As Integer
        Private Property PreviousButton As Button
        Private Property NextButton As Button

        ''' <summary>
        ''' Resets ItemsSource as well as visibility, so the lists rebind if the host has replaced
        ''' either public collection.
        ''' </summary>
        Public Sub DoRefreshRecent()
            DoRecentRecordsVisibility()
            DoRecentSearchVisibility()
        End Sub

        Public Property SearchResultCollection As SearchResultCollection
            Get
                Return m_SearchResultCollection
            End Get
            Set(value As SearchResultCollection)
                ' The field is stored before the helper calls below because each of them reads it
                ' back through the property.
                m_SearchResultCollection = value
                ' The pager is cleared even for Nothing, so hiding the results leaves no page
                ' buttons that could still be clicked.
                stpnlPager.Children.Clear()
                If value IsNot Nothing Then
                    SetSearchResultVisibility(True)
                    DoAddRecentSearch()
                    DoRefresh()
                    DoConstructPager()
                End If
            End Set
        End Property

        Private Sub DoRefresh()
            lstSearchResults.ItemsSource = SearchResultCollection.SearchResults
            lstFacets.ItemsSource = SearchResultCollection.Facets

            ' The fuzzy wording is used only when the fuzzy search found something. A zero count
            ' uses the normal message. QueryTime divided by 1000 gives seconds: 250 shows as 0.25.
            If SearchResultCollection.IsAutoFuzzySearched AndAlso SearchResultCollection.NumFound > 0 Then
                SetStatus(String.Format("No results found for '{1}'. Found {0} matches in {2} category ({3} seconds) when searched with spelling mistakes allowed ({1}~).",
                                        SearchResultCollection.NumFound,
                                        SearchResultCollection.Query,
                                        SearchCategoryDefinition.CategoryKeyCaption(SearchResultCollection.CategoryKey),
                                        SearchResultCollection.QueryTime / 1000),
                          New SolidColorBrush(Colors.Red))
            Else
                SetStatus(String.Format("Found {0} matches for '{1}' in {2} category ({3} seconds).",
                                        SearchResultCollection.NumFound,
                                        SearchResultCollection.Query,
                                        SearchCategoryDefinition.CategoryKeyCaption(SearchResultCollection.CategoryKey),
                                        SearchResultCollection.QueryTime / 1000),
                          New SolidColorBrush(Colors.Black))
            End If
        End Sub

        Public Sub SetStatus(p_statusText As String, p_foregroundColor As Brush)
            txtHeader.Foreground = p_foregroundColor
            txtHeader.Text = p_statusText
        End Sub

        Public Sub DoHideSearchResult()
            SetSearchResultVisibility(False)
            ' Assigning Nothing clears the pager and skips the rebuild. The history is adjusted
            ' only after that.
            SearchResultCollection = Nothing
            DoRetainLastMaxRecentSearch()
        End Sub

        Private Sub SetSearchResultVisibility(p_isSearchResultVisible As Boolean)
            If p_isSearchResultVisible Then
                grdResults.Visibility = Windows.Visibility.Visible
                txtHelpInfo.Visibility = Windows.Visibility.Collapsed
                stpnlFacets.Visibility = Windows.Visibility.Visible
            Else
                grdResults.Visibility = Windows.Visibility.Collapsed
                txtHelpInfo.Visibility = Windows.Visibility.Visible
                stpnlFacets.Visibility = Windows.Visibility.Collapsed
            End If
        End Sub

#Region "Top Button"
        Private Sub btnResultSearch_Click(sender As Object, e As RoutedEventArgs)
            RaiseEvent OnRecordOpen(GetSearchResult(sender))
        End Sub

        Private Sub btnFacet_Click(sender As Object, e As RoutedEventArgs)
            With CType(DirectCast(sender, Button).CommandParameter, Facet)
                RaiseEvent OnSelectFacet(.CategoryKey)
            End With
        End Sub

#End Region

#Region "Recent Searches"

        ''' <summary>
        ''' Typing refines a query, so the history should not gain one entry per keystroke. If the
        ''' new text equals entry 0, or one of the two texts starts with the other, entry 0 is
        ''' replaced. Only an unrelated query is inserted as a new entry.
        ''' </summary>
        Private Sub DoAddRecentSearch()
            Dim newRecentSearchQuery As New SearchQuery
            newRecentSearchQuery.SearchText = SearchResultCollection.Query
            newRecentSearchQuery.CategoryKey = SearchResultCollection.CategoryKey

            If RecentSearchQueryList.Count = 0 Then
                RecentSearchQueryList.Add(newRecentSearchQuery)
                DoRecentSearchVisibility()
            Else
                Dim lastSearchQuery As SearchQuery = RecentSearchQueryList(0)
                If newRecentSearchQuery.SearchText = lastSearchQuery.SearchText OrElse
                    lastSearchQuery.SearchText.StartsWith(newRecentSearchQuery.SearchText) OrElse
                    newRecentSearchQuery.SearchText.StartsWith(lastSearchQuery.SearchText) Then
                    ' "ab" followed by "abc" stores "abc" here. Backspacing to "ab" afterwards
                    ' replaces entry 0 but leaves "abc" remembered.
                    If newRecentSearchQuery.SearchText.Length > lastSearchQuery.SearchText.Length Then
                        m_lastMaxSearchQuery = newRecentSearchQuery
                    End If

                    ' The count does not change here, so visibility is not refreshed. The
                    ' ObservableCollection reports the replacement to the list by itself.
                    RecentSearchQueryList(0) = newRecentSearchQuery
                Else
                    RecentSearchQueryList.Insert(0, newRecentSearchQuery)
                    ' A new, unrelated query ends the prefix run, so the remembered longest text
                    ' no longer applies.
                    m_lastMaxSearchQuery = Nothing
                    If RecentSearchQueryList.Count > MAX_RECENT_SEARCH Then RecentSearchQueryList.RemoveAt(RecentSearchQueryList.Count - 1)
                    DoRecentSearchVisibility()
                End If
            End If
        End Sub

        ''' <summary>
        ''' Called when the results are hidden. If the user typed "abc", backspaced to "a" and then
        ''' cleared the search, entry 0 becomes "abc" again. Without a remembered query, entry 0
        ''' itself is remembered.
        ''' </summary>
        Private Sub DoRetainLastMaxRecentSearch()
            If RecentSearchQueryList.Count > 0 Then
                Dim lastSearchQuery As SearchQuery = RecentSearchQueryList(0)
                If m_lastMaxSearchQuery Is Nothing Then
                    m_lastMaxSearchQuery = lastSearchQuery
                Else
                    If lastSearchQuery.SearchText.Length = 1 AndAlso m_lastMaxSearchQuery.SearchText.StartsWith(lastSearchQuery.SearchText) Then
                        RecentSearchQueryList(0) = m_lastMaxSearchQuery
                        m_lastMaxSearchQuery = Nothing
                    End If
                End If
            End If
        End Sub

        Private Sub btnRecentSearch_Click(sender As Object, e As RoutedEventArgs)
            ' The query moves to the top before the event is raised. When the host's new results
            ' arrive, DoAddRecentSearch finds the same text at index 0 and replaces it instead of
            ' adding a duplicate.
            Dim selectedQuery As SearchQuery = CType(DirectCast(sender, Button).CommandParameter, SearchQuery)
            RecentSearchQueryList.Remove(selectedQuery)
            RecentSearchQueryList.Insert(0, selectedQuery)
            RaiseEvent OnSelectRecentSearch(selectedQuery)

        End Sub

        Private Sub btnClearAllRecentSearches_Click(sender As Object, e As RoutedEventArgs)
            RecentSearchQueryList.Clear()
            DoRecentSearchVisibility()
        End Sub

        Private Sub btnRemoveRecentSearch_Click(sender As Object, e As RoutedEventArgs)
            Dim selectedQuery As SearchQuery = CType(DirectCast(sender, Button).CommandParameter, SearchQuery)
            RecentSearchQueryList.Remove(selectedQuery)
            DoRecentSearchVisibility()
        End Sub

        Private Sub DoRecentSearchVisibility()
            lstRecentSearches.ItemsSource = RecentSearchQueryList
            If RecentSearchQueryList.Count = 0 Then
                stpnlRecentSearches.Visibility = Windows.Visibility.Collapsed
            Else
                stpnlRecentSearches.Visibility = Windows.Visibility.Visible
            End If

        End Sub

#End Region

#Region "Recent Records"

        ''' <summary>
        ''' Records are matched by GUID, so reopening a record moves it to the front instead of
        ''' listing it twice. With 10 entries, a new GUID makes 11, and the last entry is removed.
        ''' </summary>
        Public Sub AddRecentRecord(srchRslt As SearchResult)
            Dim equivRecord As SearchResult = RecentRecordList.FirstOrDefault(Function(x) x.GUID = srchRslt.GUID)
            If equivRecord IsNot Nothing Then RecentRecordList.Remove(equivRecord)

            RecentRecordList.Insert(0, srchRslt)
            If RecentRecordList.Count > MAX_RECENT_RECORDS Then RecentRecordList.RemoveAt(RecentRecordList.Count - 1)
            DoRecentRecordsVisibility()
        End Sub

        Private Sub btnClearAllRecentRecords_Click(sender As Object, e As RoutedEventArgs)
            RecentRecordList.Clear()
            DoRecentRecordsVisibility()
        End Sub

        Private Sub btnRemoveRecentRecords_Click(sender As Object, e As RoutedEventArgs)
            RecentRecordList.Remove(GetSearchResult(sender))
            DoRecentRecordsVisibility()
        End Sub

        Private Sub btnOpenRecentRecord_Click(sender As Object, e As RoutedEventArgs)
            Dim selectedSearchRslt As SearchResult = GetSearchResult(sender)
            Dim currPos As Integer = RecentRecordList.IndexOf(selectedSearchRslt)
            ' IndexOf returns 0 for a record already first and -1 for one not in the list; neither
            ' is moved.
            If currPos > 0 Then RecentRecordList.Move(currPos, 0)
            RaiseEvent OnRecordOpen(selectedSearchRslt)
        End Sub

        Private Function GetSearchResult(sender As Object) As SearchResult
            ' Result buttons carry their SearchResult in CommandParameter, which all
            ' record-related handlers read through this cast.
            Return CType(DirectCast(sender, Button).CommandParameter, SearchResult)
        End Function

        Private Sub DoRecentRecordsVisibility()
            lstRecentRecords.ItemsSource = RecentRecordList
            If RecentRecordList.Count = 0 Then
                stpnlRecentRecords.Visibility = Windows.Visibility.Collapsed
            Else
                stpnlRecentRecords.Visibility = Windows.Visibility.Visible
            End If
        End Sub

#End Region

#Region "Pager"

        Private Sub DoConstructPager()
            ' Start is the offset sent by OnPageNavigate, so Start 40 gives page 5.
            CurrentPage = CInt(SearchResultCollection.Start / RESULTS_PER_PAGE) + 1

            'Determine the start and end page numbers that should be displayed
            Dim startPg As Integer
            If CurrentPage <= 5 Then
                startPg = 1
            Else
                startPg = CurrentPage - 5
            End If
            Dim rmInt As Integer
            ' Rounds the page count up: 95 results give 9 remainder 5, so 10 pages.
            Dim endPg As Integer = Math.DivRem(SearchResultCollection.NumFound, RESULTS_PER_PAGE, rmInt)
            If rmInt > 0 Then endPg = endPg + 1
            ' The window holds at most 10 pages and normally begins 5 before the current page. At
            ' page 12 of 30, pages 7 to 16 are shown. At page 28 of 30, the window shifts back to
            ' 21 to 30. With no results, endPg is 0 and no numbered buttons are made.
            If endPg < (startPg + MAX_PAGES_SHOWN - 1) Then
                'Adjust starting page number so that the MAX number of pages is available
                startPg = Math.Max(1, endPg - MAX_PAGES_SHOWN + 1)
            Else
                endPg = startPg + MAX_PAGES_SHOWN - 1
            End If

            ' Previous is hidden on page 1, and Next is hidden once the current page reaches the
            ' last result. The buttons are kept so the keyboard methods can reuse these checks.
            PreviousButton = AddPagerButton("Previous", CurrentPage - 1, True, CurrentPage > 1, toolTip:="Keyboard Shortcut: Page Up")
            For i As Integer = startPg To endPg
                If i = CurrentPage Then
                    ' The current page is shown but disabled, so it cannot be clicked.
                    AddPagerButton(i, i, False, True)
                Else
                    AddPagerButton(i, i)
                End If
            Next
            NextButton = AddPagerButton("Next", CurrentPage + 1, True, CurrentPage * RESULTS_PER_PAGE < SearchResultCollection.NumFound, toolTip:="Keyboard Shortcut: Page Down")
        End Sub

        Private Function AddPagerButton(content As Object, pgNo As Integer, _
                                        Optional isEnabled As Boolean = True, _
                                        Optional isVisible As Boolean = True, _
                                        Optional toolTip As String = Nothing) As Button
            Dim pgButton As New Button
            pgButton.Content = content
            pgButton.CommandParameter = pgNo
            pgButton.IsEnabled = isEnabled
            ' Hidden rather than Collapsed keeps the button's space, so the other pager buttons do
            ' not shift when Previous or Next disappears.
            If Not isVisible Then pgButton.Visibility = Windows.Visibility.Hidden
            pgButton.Margin = New Thickness(10)
            pgButton.MinWidth = 20
            pgButton.Style = DirectCast(Me.Resources("ActiveLinkButton"), Style)
            pgButton.ToolTip = toolTip
            AddHandler pgButton.Click, AddressOf DoPageClick
            stpnlPager.Children.Add(pgButton)
            Return pgButton
        End Function

        Private Sub DoPageClick(sender As Object, e As RoutedEventArgs)
            DoPageButtonClick(CType(sender, Button))
        End Sub

        Private Sub DoPageButtonClick(pgBtn As Button)
            ' The IsVisible test stops NavigateNext and NavigatePrevious from moving past the
            ' first or last page, because hidden buttons cannot be clicked but are still called
            ' directly. Buttons removed by clearing the pager are out of the visual tree and not
            ' visible either, so the SearchResultCollection read below is skipped.
            If pgBtn IsNot Nothing AndAlso pgBtn.IsVisible Then
                Dim selectedPage As Integer = CType(pgBtn.CommandParameter, Integer)
                RaiseEvent OnPageNavigate((selectedPage - 1) * RESULTS_PER_PAGE, SearchResultCollection.Query, SearchResultCollection.CategoryKey)
            End If
        End Sub

        ''' <summary>
        ''' Before the first search NextButton is Nothing, which DoPageButtonClick ignores.
        ''' </summary>
        Public Sub NavigateNext()
            DoPageButtonClick(NextButton)
        End Sub
        Public Sub NavigatePrevious()
            DoPageButtonClick(PreviousButton)
        End Sub

#End Region


    End Class
End Namespace
