/*
 * Turns the search box and buttons into four public events (TitleSelected, TitleSearched, TitleAdd
 * and TitleDelete), each carrying a TitleSelectedEventArgs. It also passes add/delete mode and
 * search clearing through to the view model held in DataContext. Every event goes through
 * ManageTitleEvent, which drops it when no handler is attached or when the item or its title is
 * null or empty. Selection uses the clicked element's data item, while search, add and delete
 * build a new item from the trimmed search text. LoadDataAsync must run before AddTitleIfMissing
 * or ClearSearch, since both reach the view model through DataContext.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;

namespace Unique.CAIRS.WPF.PhoneBook
{
  /// <summary>
  /// Interaction logic for PhonebookFrequentListingsControl.xaml
  /// </summary>
  public partial class FrequentListingsControl : UserControl
  {
    public bool AddDeleteMode { 
      get=>m_addDeleteMode;
      // Keeps the field and the view model in step; before LoadDataAsync sets DataContext, only
      // the field is stored, and LoadDataAsync copies it over later.
      set {
        m_addDeleteMode = value;
        if (ViewModel != null) {
          ViewModel.AddDeleteMode = m_addDeleteMode;
        }
      }
    }
    bool m_addDeleteMode = false;
    public FrequentListingsControl()
    {
      InitializeComponent();
    }

    public void LoadDataAsync() {
      DataContext = FrequentListingsLoader.LoadDataAsync();
      ViewModel.AddDeleteMode= AddDeleteMode;
    }

    FrequentListingsViewModel ViewModel {
      get => (FrequentListingsViewModel)DataContext;
    }
    public event EventHandler<TitleSelectedEventArgs> TitleSelected;
    private void btnSelectTitle_Click(object sender, RoutedEventArgs e) {
      FrameworkElement fe = (FrameworkElement)sender;
      FrequentListingItemViewModel o = (FrequentListingItemViewModel)fe.DataContext;
      OnTitleSelected(sender, o);
    }
    private void ManageTitleEvent(object sender, FrequentListingItemViewModel data, EventHandler<TitleSelectedEventArgs> myHandler) {
      if (myHandler == null) return;
      if (data == null) return;
      // Since GetNewItem trims the text, a search box holding only spaces yields an empty title
      // and raises nothing.
      if (String.IsNullOrEmpty(data.Title)) return;
      TitleSelectedEventArgs eventArgs = new TitleSelectedEventArgs { Item = data };
      myHandler(sender, eventArgs);
    }

    private void OnTitleSelected(object sender, FrequentListingItemViewModel data) {
      ManageTitleEvent(sender, data, TitleSelected);
    }

    private FrequentListingItemViewModel GetNewItem() {
      return new FrequentListingItemViewModel { Title = txtSearchMain.Text.Trim() };
    }
    public event EventHandler<TitleSelectedEventArgs> TitleSearched;
    private void OnTitleSearched(object sender) {
      FrequentListingItemViewModel p = GetNewItem();
      ManageTitleEvent(sender, p, TitleSearched);
    }
    private void btnSearchMain_Click(object sender, RoutedEventArgs e) {
      OnTitleSearched(sender);
    }
    private void txtSearchMain_KeyUp(object sender, KeyEventArgs e) {
      // Return adds the title in add/delete mode and searches otherwise; marking the key handled
      // stops further handling of it.
      if (e.Key == Key.Return) {
        if (AddDeleteMode) {
          OnTitleAdd(sender);
        } else {
          OnTitleSearched(sender);
        }
        e.Handled = true;
      }
    }
    public event EventHandler<TitleSelectedEventArgs> TitleDelete;
    private void OnTitleDelete(object sender) {
      FrequentListingItemViewModel p = GetNewItem();
      ManageTitleEvent(sender, p, TitleDelete);
    }
    private void btnDeleteMain_Click(object sender, RoutedEventArgs e) {
      OnTitleDelete(sender);
    }
    public event EventHandler<TitleSelectedEventArgs> TitleAdd;
    private void OnTitleAdd(object sender) {
      FrequentListingItemViewModel p = GetNewItem();
      ManageTitleEvent(sender, p, TitleAdd);
    }

    private void btnAddMain_Click(object sender, RoutedEventArgs e) {
      OnTitleAdd(sender);
    }

    public void AddTitleIfMissing(string title) {
      ViewModel.AddTitleIfMissing(title);
    }

    public void ClearSearch() {
      ViewModel.SearchText = string.Empty;
    }

    private void btnClearSearch_Click(object sender, RoutedEventArgs e) {
      ClearSearch();
    }
  }
}
