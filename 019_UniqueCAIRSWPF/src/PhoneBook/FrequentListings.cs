using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using Unique.Bindable;
using Unique.CAIRS.WPF.Util;
using Unique.Utilities;

namespace Unique.CAIRS.WPF.PhoneBook
{
    /// <summary>
    /// One search tag (frequent listing title) of the phone book.
    /// </summary>
    public class FrequentListingItemViewModel : BasePropertyManager
    {
        private string m_Title;
        public string Title
        {
            get { return m_Title; }
            set { SetPropertyField(ref m_Title, value); }
        }
    }

    /// <summary>
    /// The tag a FrequentListingsControl event is about.
    /// </summary>
    public class TitleSelectedEventArgs : EventArgs
    {
        public FrequentListingItemViewModel Item { get; set; }
    }

    /// <summary>
    /// The phone book's search tags in title order, the text typed in the search box and whether
    /// the control adds and deletes tags (true) or searches by them.
    /// </summary>
    public class FrequentListingsViewModel : BasePropertyManager
    {
        public ObservableCollection<FrequentListingItemViewModel> Items { get; } = new ObservableCollection<FrequentListingItemViewModel>();

        private string m_SearchText;
        public string SearchText
        {
            get { return m_SearchText; }
            set { SetPropertyField(ref m_SearchText, value); }
        }

        private bool m_AddDeleteMode;
        public bool AddDeleteMode
        {
            get { return m_AddDeleteMode; }
            set { SetPropertyField(ref m_AddDeleteMode, value); }
        }

        /// <summary>
        /// Adds the title in its place by title order unless the list already holds it; titles
        /// differing only in case count as the same tag.
        /// </summary>
        public void AddTitleIfMissing(string title)
        {
            if (string.IsNullOrEmpty(title)) return;
            int index = 0;
            foreach (FrequentListingItemViewModel item in Items)
            {
                int compare = string.Compare(item.Title, title, StringComparison.OrdinalIgnoreCase);
                if (compare == 0) return;
                if (compare > 0) break;
                index++;
            }
            Items.Insert(index, new FrequentListingItemViewModel { Title = title });
        }

        /// <summary>
        /// Replaces the items with the titles the server listed (already in title order).
        /// </summary>
        public void LoadTitles(IEnumerable<string> titles)
        {
            Items.Clear();
            foreach (string title in titles)
                Items.Add(new FrequentListingItemViewModel { Title = title });
        }
    }

    /// <summary>
    /// Loads the phone book's search tags (PhoneBookListing.LIST.SearchTags) in the background.
    /// </summary>
    public static class FrequentListingsLoader
    {
        /// <summary>
        /// Returns the view model at once; its items arrive when the server answers. A failed
        /// load is shown to the user and leaves the list empty.
        /// </summary>
        public static FrequentListingsViewModel LoadDataAsync()
        {
            FrequentListingsViewModel model = new FrequentListingsViewModel();
            ModelState modelState = new ModelState("PhoneBookListing.LIST.SearchTags");
            WinController.TransferControlAsync(ref modelState, (sender, e) =>
            {
                if (e.Exception != null)
                {
                    Message.ShowError(e.Exception);
                    return;
                }
                model.LoadTitles((List<string>)e.HashTable["ListOfSomeType"]);
            });
            return model;
        }
    }
}
