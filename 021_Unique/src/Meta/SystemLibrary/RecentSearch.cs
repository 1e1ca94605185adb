using Newtonsoft.Json;
using System;
using System.Collections.Generic;
using Unique.Lib.Model.Display;
using Unique.Meta.MetaSearch;
using NPoco = Unique.Lib.NPoco;
using TableQueryBuilderSearch = Unique.DTO.Table.QueryBuilderSearch;

namespace Unique.Meta.SystemLibrary
{
    /// <summary>
    /// Search criteria for queries
    /// </summary>
    public class RecentSearch
    {
        /// <summary>
        /// Search object
        /// </summary>
        private Group _Search { get; set; }

        /// <summary>
        /// Key use to query object
        /// </summary>
        private string _Key { get; set; }

        /// <summary>
        /// Default RecentSearch Constructor
        /// </summary>
        /// <param name="search">Search obejct</param>
        /// <param name="key">Key use to query object</param>
        public RecentSearch(Group search, string key)
        {
            _Search = search;
            _Key = key;
        }

        /// <summary>
        /// Save search criteria in database, if similar parameters already exist then we update otherwise we save a new row
        /// </summary>
        /// <param name="userGuid">GUID of user who is doing the search</param>
        public void SaveRecentSearch(Guid userGuid)
        {
            // With no items or groups only a stored empty search for this user and key counts as
            // a match, and only its date is refreshed.
            var querySimilarSearch = GetRecentQuery(userGuid);
            // If several rows match, only the first one returned is refreshed.
            var recentSearch = QueryBuilderSearch.FirstOrDefault(querySimilarSearch);
            // Refreshing the date moves a repeated search to the top of the recent list without
            // adding a duplicate row, and it leaves Is_Saved unchanged, so a pinned search stays
            // pinned.
            if (recentSearch != null) { UpdateRecent(recentSearch); }
            else { SaveRecent(userGuid); }
        }

        /// <summary>
        /// Create query for getting previus searches
        /// </summary>
        /// <param name="userGuid">GUID of user to save search for</param>
        /// <returns>Query</returns>
        private NPoco.Sql GetRecentQuery(Guid userGuid)
        {
            // This starts an empty builder so each following clause can begin with its own space.
            var query = NPoco.Sql.Builder.Append("");
            query.Append(" WHERE ActionKey = @0 ", _Key);
            query.Append(" AND UserGUID = @0 ", userGuid);
            // The match is an exact string comparison on the serialized JSON. It holds only while
            // FillAdvancedSearch serializes with the same settings, because any difference in
            // property order or formatting creates a new row.
            if (_Search.Items.Count > 0 || _Search.Groups.Count > 0) { query.Append(" AND SearchText = @0 ", JsonConvert.SerializeObject(_Search)); }
            else { query.Append(" AND (Search_Name IS NULL OR Search_Name = '') "); }
            return query;
        }

        /// <summary>
        /// We save the search as a new row
        /// </summary>
        /// <param name="userGuid">GUID of user to save search for</param>
        private void SaveRecent(Guid userGuid)
        {
            var recentSearch = new QueryBuilderSearch()
            {
                ActionKey = _Key,
                UserGUID = userGuid,
                Last_Used_Date = DateTime.Now
            };

            // An empty search is still saved, but with no Search_Name. CommonSearchQuery filters
            // such rows out, so they never appear in either list.
            if (_Search.Items.Count > 0 || _Search.Groups.Count > 0) { FillAdvancedSearch(recentSearch, _Search); }

            recentSearch.Save();
        }

        /// <summary>
        /// We update the recent search if search was similar, which basically only updates last used date
        /// </summary>
        /// <param name="recentSearch">Matched search result</param>
        public void UpdateRecent(QueryBuilderSearch recentSearch)
        {
            // This uses local time, the same clock SaveRecent uses, so the ordering by
            // Last_Used_Date compares like with like.
            recentSearch.Last_Used_Date = DateTime.Now;
            recentSearch.Update();
        }

        /// <summary>   
        /// Fill Advanced Search in database
        /// </summary>
        /// <param name="recentSearch">Search row to fill</param>
        /// <param name="searchCriteria">Values of search to save</param>
        private void FillAdvancedSearch(QueryBuilderSearch recentSearch, Group searchCriteria)
        {
            // Setting Search_Name is what makes the row visible to CommonSearchQuery.
            recentSearch.Search_Name = TableQueryBuilderSearch.TypeOfSearch.Advanced.ToString();
            recentSearch.SearchText = JsonConvert.SerializeObject(searchCriteria);
        }

        /// <summary>
        /// Get recent searches sorted by last used descending order
        /// </summary>
        /// <param name="userGuid">GUID of user to get searches for</param>
        /// <param name="key">Search key</param>
        /// <returns>List of searches</returns>
        public static List<SearchWrapper> GetRecentSearches(Guid userGuid, string key)
        {
            var query = RecentSearchQuery(userGuid, key);
            var recentSearches = GetSearches(query);
            return recentSearches;
        }

        /// <summary>
        /// Get query for recent searches sorted by last used descending order
        /// </summary>
        /// <param name="userGuid">GUID of user to get searches for</param>
        /// <param name="key">Search key</param>
        /// <returns>Query</returns>
        private static NPoco.Sql RecentSearchQuery(Guid userGuid, string key)
        {
            // Only the recent list is capped at ten rows. The pinned list is not limited.
            var query = NPoco.Sql.Builder.Append("SELECT TOP 10 GUID, Search_Name, SearchText ");
            query.Append(" FROM QueryBuilderSearch ");
            query.Append(CommonSearchQuery(userGuid, key, false));
            return query;
        }

        /// <summary>
        /// Get pinned searches sorted by last used descending order
        /// </summary>
        /// <param name="userGuid">GUID of user to get searches for</param>
        /// <param name="key">Search key</param>
        /// <returns>List of pinned searches</returns>
        public static List<SearchWrapper> GetPinnedSearches(Guid userGuid, string key)
        {
            var query = CommonSearchQuery(userGuid, key, true);
            var recentSearches = GetSearches(query);
            return recentSearches;
        }

        /// <summary>
        /// Get searches
        /// </summary>
        /// <param name="query">Query to fetch searches with</param>
        /// <returns>List of searches</returns>
        public static List<SearchWrapper> GetSearches(NPoco.Sql query)
        {
            var searches = QueryBuilderSearch.Fetch(query);
            // The order from the query, latest use first, is kept.
            var sortedSearches = SortSearchByType(searches);
            return sortedSearches;
        }

        /// <summary>
        /// Get common query for search
        /// </summary>
        /// <param name="userGuid">GUID of user to get searches for</param>
        /// <param name="key">Search key</param>
        /// <param name="pinned">Flag if search is pinned</param>
        /// <returns>Query</returns>
        private static NPoco.Sql CommonSearchQuery(Guid userGuid, string key, bool pinned)
        {
            // The fragment starts at WHERE and ends with ORDER BY, so callers can only put a
            // SELECT and FROM in front of it and cannot append further conditions.
            var query = NPoco.Sql.Builder.Append("");
            query.Append(" WHERE ActionKey = @0 ", key);
            query.Append(" AND UserGUID = @0 ", userGuid);
            // Recent and pinned lists are exclusive, so a pinned search never takes one of the ten
            // recent slots.
            query.Append(" AND Is_Saved = @0 ", pinned);
            // Rows without a Search_Name, such as saved empty searches, are excluded from both
            // lists.
            query.Append(" AND Search_Name IS NOT NULL ");
            query.Append(" AND Search_Name != '' ");
            query.Append(" ORDER BY Last_Used_Date DESC ");
            return query;
        }

        /// <summary>
        /// Return list of sorted searches by type
        /// </summary>
        /// <param name="searches">Searches to sort</param>
        /// <returns>List of sorted searches</returns>
        private static List<SearchWrapper> SortSearchByType(List<QueryBuilderSearch> searches)
        {
            var sortedSearches = new List<SearchWrapper>();
            foreach (var search in searches)
            {
                var sortedSearch = new SearchWrapper(search.GUID, search.SearchText);
                // Only an exact, case-sensitive "Simple" is reported as Simple. Any other name is
                // reported as Advanced.
                if (string.Compare(search.Search_Name, TableQueryBuilderSearch.TypeOfSearch.Simple.ToString()) == 0)
                {
                    sortedSearch.TypeOfSearch = TableQueryBuilderSearch.TypeOfSearch.Simple.ToString();
                }
                else { sortedSearch.TypeOfSearch = TableQueryBuilderSearch.TypeOfSearch.Advanced.ToString(); }
                sortedSearches.Add(sortedSearch);
            }
            return sortedSearches;
        }

        /// <summary>
        /// Remove recent search from database
        /// </summary>
        /// <param name="guid">GUID primary key of the row to remove</param>
        /// <returns>All searches of a user</returns>
        public static Searches RemoveRecentSearch(string guid)
        {
            // The guid must match an existing row.
            var recentSearch = QueryBuilderSearch.SingleOrDefault(" WHERE GUID = @0 ", guid);
            recentSearch.Delete();
            // The deleted object still holds its UserGUID and ActionKey, so they can be used to
            // reload both lists. Those lists no longer contain the removed row.
            return GetAllSearches(recentSearch);
        }

        /// <summary>
        /// Update search pin flag
        /// </summary>
        /// <param name="guid">GUID primary key of the row to update</param>
        /// <param name="pinRecent">Flag if search is pinned</param>
        /// <returns>All searches of a user</returns>
        public static Searches UpdateSearchPin(string guid, bool pinRecent = true)
        {
            var recentSearch = QueryBuilderSearch.SingleOrDefault(" WHERE GUID = @0 ", guid);
            recentSearch.Is_Saved = pinRecent;
            recentSearch.Save();
            // The lists are reloaded after saving, so the changed row shows up in the pinned list
            // or the recent list according to its new flag.
            return GetAllSearches(recentSearch);
        }

        /// <summary>
        /// Get all recent and pinned search
        /// </summary>
        /// <param name="recentSearch">Search</param>
        /// <returns>List of recent and pinned searches</returns>
        private static Searches GetAllSearches(QueryBuilderSearch recentSearch)
        {
            var recentSearches = RecentSearch.GetRecentSearches(recentSearch.UserGUID, recentSearch.ActionKey);
            var pinnedSearches = RecentSearch.GetPinnedSearches(recentSearch.UserGUID, recentSearch.ActionKey);
            var searches = new Searches(recentSearches, pinnedSearches);
            return searches;
        }
    }

    /// <summary>
    /// Return recent and pinned search wrapper
    /// </summary>
    public class Searches
    {
        /// <summary>
        /// List of recent searches
        /// </summary>
        public List<SearchWrapper> RecentSearches { get; set; }
        /// <summary>
        /// List of pinned searches
        /// </summary>
        public List<SearchWrapper> PinnedSearches { get; set; }

        /// <summary>
        /// Default searches wrapper constructor
        /// </summary>
        /// <param name="recentSearches">List of recent searches</param>
        /// <param name="pinnedSearches">List of pinned searches</param>
        public Searches(List<SearchWrapper> recentSearches, List<SearchWrapper> pinnedSearches)
        {
            RecentSearches = recentSearches;
            PinnedSearches = pinnedSearches;
        }
    }

    /// <summary>
    /// Search wrapper class
    /// </summary>
    public class SearchWrapper
    {
        /// <summary>
        /// Recent search primary key
        /// </summary>
        public Guid Guid { get; set; }

        /// <summary>
        /// Type of search, Simple or Advanced
        /// </summary>
        public string TypeOfSearch { get; set; }

        /// <summary>
        /// Value of search parameters
        /// </summary>
        public string Search { get; set; }

        /// <summary>
        /// Default search wrapper constructor
        /// </summary>
        /// <param name="guid">Search GUID</param>
        /// <param name="search">Search value</param>
        public SearchWrapper(Guid guid, string search)
        {
            Guid = guid;
            Search = search;
        }
    }
}
