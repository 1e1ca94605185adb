/*
 * Shows the menu as a tree, keeps the selected tree node in step with clicks raised by the shared
 * MenuNavViewModel, and can show or hide the navigation pane. Replacing NavViewModel moves the
 * MenuClicked subscription to the new model. Return on a selected node reports the click back to
 * that model. The collapsed state lives in the model's Settings.NavCollapsed.
 */
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using Unique.Utilities.Menu;
using MenuItem = Unique.Utilities.Menu.MenuItem;

namespace Unique.CAIRS.WPF.Areas.Menu
{
	public partial class MenuNavTreeControl : UserControl
	{
		public MenuNavTreeControl()
		{
			InitializeComponent();
		}

		/// <summary>
		/// Moves the subscription to every new value, so menu clicks from elsewhere select the matching node.
		/// </summary>
		private static void OnNavViewModelChanged(DependencyObject d, DependencyPropertyChangedEventArgs e)
		{
			if (d is not MenuNavTreeControl treeControl)
				return;
			if (e.OldValue is MenuNavViewModel oldViewModel)
				oldViewModel.MenuClicked -= treeControl.NavViewModel_MenuClicked;
			if (e.NewValue is MenuNavViewModel newViewModel)
				newViewModel.MenuClicked += treeControl.NavViewModel_MenuClicked;
		}

		private void NavViewModel_MenuClicked(object sender, MenuItemEventArgs e)
		{
			// This generator only returns containers for the tree's top-level items, so a nested
			// node gets no container and the selection is left as it is.
			if (trvMenu.ItemContainerGenerator.ContainerFromItem(e.MenuItem) is not TreeViewItem treeViewItem)
				return;

			treeViewItem.IsSelected = true;
		}

		public MenuNavViewModel NavViewModel
		{
			get { return (MenuNavViewModel)GetValue(NavViewModelProperty); }
			set { SetValue(NavViewModelProperty, value); }
		}


		/// <summary>
		/// The change callback is what connects the control to MenuClicked; a value set before this
		/// registration runs would not be subscribed.
		/// </summary>
		public static readonly DependencyProperty NavViewModelProperty = DependencyProperty.Register(nameof(NavViewModel), typeof(MenuNavViewModel), typeof(MenuNavTreeControl), new PropertyMetadata((new PropertyChangedCallback(OnNavViewModelChanged))));


		private void trvMenu_KeyUp(object sender, KeyEventArgs e)
		{
			if (e.Key == Key.Return)
			{
				if (trvMenu.SelectedItem is not MenuItem item)
					return;

				NavViewModel.OnMenuClicked(item);
			}
		}

		public void FocusOnMenuNavigation()
		{
			// Expanding the pane first lets the tree take focus.
			if (NavViewModel.Settings.NavCollapsed) 
				NavViewModel.Settings.NavCollapsed = false;

			trvMenu.Focus();
			if (trvMenu.SelectedItem == null && trvMenu.HasItems)
			{
				// When the first node has no container yet, nothing is selected and only the tree
				// keeps focus.
				if (trvMenu.ItemContainerGenerator.ContainerFromItem(trvMenu.Items[0]) is not TreeViewItem item)
					return;
				item.IsSelected = true;
				item.Focus();
			}
		}

		public void ToggleMenuNavigation()
		{
			NavViewModel.Settings.NavCollapsed = !NavViewModel.Settings.NavCollapsed;
		}
	}
}
