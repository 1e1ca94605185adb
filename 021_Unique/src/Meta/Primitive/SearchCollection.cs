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
    /// The original items and those whose text contains the search text (any case); an empty search
    /// shows them all.
    /// </summary>
    public class SearchCollection<T> : SimpleBasePropertyManager, ISearchCollection
    {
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

        private bool IsMatch(T item)
        {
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
