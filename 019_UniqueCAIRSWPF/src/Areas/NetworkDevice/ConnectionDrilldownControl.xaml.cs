/*
 * Code-behind that turns item-button clicks and Enter in the search box into one ItemClick event,
 * reading search results from a DataContext cast to ISearchCollection.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using Unique.Meta;
using Unique.Meta.Primitive;

namespace Unique.CAIRS.WPF.Areas.NetworkDevice
{
    /// <summary>
    /// Interaction logic for ConnectionDrilldownControl.xaml
    /// </summary>
    public partial class ConnectionDrilldownControl : UserControl
    {
        public ConnectionDrilldownControl()
        {
            InitializeComponent();
        }

        /// <summary>
        /// The sender is the clicked button, or the first search result when Enter is pressed, so
        /// handlers must not assume its type.
        /// </summary>
        public event EventHandler<RoutedEventArgs> ItemClick;

        private void BtnItem_Click(object sender, RoutedEventArgs e)
        {
            ItemClick?.Invoke(sender, e);
        }

        private void BtnSearch_Click(object sender, RoutedEventArgs e)
        {
        }

        private void BtnClearSearch_Click(object sender, RoutedEventArgs e)
        {
            txtSearch.Text = string.Empty;
        }

        private void TxtSearch_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.Key == Key.Return)
            {
                // Only Return acts; the item is whatever TryGetFirst returns from the bound
                // collection, and a null result raises nothing.
                var selectedItem = this.GetBinding().TryGetFirst();
                if (selectedItem != null)
                {
                    ItemClick?.Invoke(selectedItem, e);
                }
            }
        }

        private ISearchCollection GetBinding()
        {
            // Direct cast, so a DataContext of any other type throws InvalidCastException.
            return (ISearchCollection)DataContext;
        }
    }
}
