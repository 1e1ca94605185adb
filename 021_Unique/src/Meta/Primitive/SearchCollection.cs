using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using Unique.Bindable;

namespace Unique.Meta.Primitive
{
    /// <summary>
    /// A list a drill-down control searches: Enter picks the first item the search shows.
    /// </summary>
    public interface ISearchCollection
    {
        /// <summary>
        /// The first item of the search results; null when nothing matches.
        /// </summary>
        object TryGetFirst();
    }

    /// <summary>
    /// A filter several search lists share (the connection screen's port/jack filter): Include
    /// decides whether an item is shown; FilterChanged tells the lists to filter again.
    /// </summary>
    public interface ISearchCollectionFilter
    {
        bool Include(object item);

        event System.ComponentModel.PropertyChangedEventHandler FilterChanged;
    }

    /// <summary>
    /// The original items and those whose text contains the search text (any case); an empty search
    /// shows them all. PreventSearch shows every item whatever the search text (a list that only
    /// holds a "Loading ..." row); a CustomFilter also has to include an item for it to show.
    /// </summary>
    public class SearchCollection<T> : SimpleBasePropertyManager, ISearchCollection
    {
        public SearchCollection() : this(null)
        {
        }

        public SearchCollection(IEnumerable<T> items)
        {
            this.Original = new ObservableCollection<T>(items ?? Enumerable.Empty<T>());
            this.Results = new ObservableCollection<T>();
            this.UpdateSearchResults();
        }

        /// <summary>
        /// The items searched; after replacing them, UpdateSearchResults shows them.
        /// </summary>
        public ObservableCollection<T> Original { get; set; }

        public ObservableCollection<T> Results { get; private set; }

        private string m_searchText;

        public string SearchText
        {
            get { return m_searchText; }
            set
            {
                if (this.SetPropertyField(ref m_searchText, value)) this.UpdateSearchResults();
            }
        }

        /// <summary>
        /// Rebuilds the results from the original items, after the items or the search changed.
        /// </summary>
        public void UpdateSearchResults()
        {
            this.Results.Clear();
            foreach (T item in this.Original.Where(this.IsMatch)) this.Results.Add(item);
        }

        /// <summary>
        /// Adds an item to the original items and shows it if it matches the search.
        /// </summary>
        public void Add(T item)
        {
            this.Original.Add(item);
            if (this.IsMatch(item)) this.Results.Add(item);
        }

        private bool m_preventSearch;

        /// <summary>While true the search text and the custom filter hide nothing.</summary>
        public bool PreventSearch
        {
            get { return m_preventSearch; }
            set
            {
                if (this.SetPropertyField(ref m_preventSearch, value)) this.UpdateSearchResults();
            }
        }

        private ISearchCollectionFilter m_customFilter;

        /// <summary>An extra filter (null: none); the results follow its changes.</summary>
        public ISearchCollectionFilter CustomFilter
        {
            get { return m_customFilter; }
            set
            {
                if (ReferenceEquals(m_customFilter, value)) return;
                if (m_customFilter != null) m_customFilter.FilterChanged -= this.CustomFilter_FilterChanged;
                m_customFilter = value;
                if (m_customFilter != null) m_customFilter.FilterChanged += this.CustomFilter_FilterChanged;
                this.OnPropertyChanged(nameof(CustomFilter));
                this.UpdateSearchResults();
            }
        }

        private void CustomFilter_FilterChanged(object sender, System.ComponentModel.PropertyChangedEventArgs e)
        {
            this.UpdateSearchResults();
        }

        private bool IsMatch(T item)
        {
            if (this.PreventSearch) return true;
            if (this.CustomFilter != null && !this.CustomFilter.Include(item)) return false;
            if (string.IsNullOrEmpty(this.SearchText)) return true;
            string text = item == null ? null : item.ToString();
            return text != null && text.IndexOf(this.SearchText, StringComparison.OrdinalIgnoreCase) >= 0;
        }

        public object TryGetFirst()
        {
            return this.Results.FirstOrDefault();
        }
    }
}
