/*
 * Shows the children of one menu item and hands every navigation request to a shared navigation
 * view model. The item shown is the DataContext, and the view model comes in through a dependency
 * property. Child clicks, Enter in the child list and the parent button all end in OnMenuClicked,
 * while SetFormFocus moves keyboard focus into the child list.
 */
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using Unique.Utilities.Menu;
using MenuItem = Unique.Utilities.Menu.MenuItem;

namespace Unique.CAIRS.WPF.Areas.Menu
{
    public partial class SubMenuControl : UserControl
    {
        #region Dependency Properties

        public static readonly DependencyProperty NavViewModelProperty = DependencyProperty.Register("NavViewModel", typeof(MenuNavViewModel), typeof(SubMenuControl), new PropertyMetadata());

        #endregion

        public SubMenuControl()
        {
            InitializeComponent();
        }

        // Whats bound to the content
        public MenuItem BoundMenu
        {
            get { return (MenuItem)DataContext; }
            set { DataContext = value; }
        }

        public MenuNavViewModel NavViewModel
        {
            get { return (MenuNavViewModel)GetValue(NavViewModelProperty); }
            set { SetValue(NavViewModelProperty, value); }
        }

        private void btnChild_Click(object sender, RoutedEventArgs e)
        {
            NavViewModel.OnMenuClicked(GetItemFromSender(sender));
        }

        private void btnParent_Click(object sender, RoutedEventArgs e)
        {
            var parent = BoundMenu?.Parent;
            // A top-level item has no parent, so the parent button does nothing there.
            if (parent == null) { return; }
            NavViewModel.OnMenuClicked(parent);
        }

        private MenuItem GetItemFromSender(object sender)
        {
            // Accepts either the item itself, as with the list's SelectedItem, or an element whose
            // DataContext is the item; anything else yields null.
            if (sender is MenuItem menuItem) { return menuItem; }
            return (sender as FrameworkElement)?.DataContext as MenuItem;
        }

        private void lstChild_KeyUp(object sender, KeyEventArgs e)
        {
            if (e.Key == Key.Return)
            {
                e.Handled = true;
                NavViewModel.OnMenuClicked(GetItemFromSender(lstChild.SelectedItem));
            }
        }

        public void SetFormFocus()
        {
            lstChild.Focus();

            if (lstChild.SelectedItem == null && lstChild.HasItems)
            {
                lstChild.SelectedItem = lstChild.Items[0];
            }
            if (lstChild.SelectedItem != null)
            {
                // The ListBoxItem container is focused so that keyboard focus lands on the
                // selected entry. The container is null when that item has not been generated yet,
                // and then only the list keeps focus.
                if (lstChild.ItemContainerGenerator.ContainerFromItem(lstChild.SelectedItem) is ListBoxItem lstItem)
                {
                    lstItem.Focus();
                }
            }
        }
    }
}
