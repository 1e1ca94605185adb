/*
 * Template code for a single menu node that sends clicks and Return to the MenuNavViewModel given
 * through the NavViewModel dependency property. It also reorders a node among its siblings. The
 * move buttons and drag-and-drop both work on the list reached through the node's
 * Parent.SubMenu.MenuList. A context menu copies the node's FullPath to the clipboard.
 */
using Unique.CAIRS.WPF.Element;
using Unique.CAIRS.WPF.Util;
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using Unique.Utilities.Menu;
using MenuItem = Unique.Utilities.Menu.MenuItem;

namespace Unique.CAIRS.WPF.Areas.Menu
{
	public partial class MenuNavItemControl : UserControl
	{
		public MenuNavItemControl()
		{
			InitializeComponent();
		}

		/// <summary>
		/// Set by the parent view; every click and Return handler calls into it without a null
		/// check.
		/// </summary>
		public static readonly DependencyProperty NavViewModelProperty = DependencyProperty.Register(nameof(NavViewModel), typeof(MenuNavViewModel), typeof(MenuNavItemControl), new PropertyMetadata());


		public MenuNavViewModel NavViewModel
		{
			get { return (MenuNavViewModel)GetValue(NavViewModelProperty); }
			set { SetValue(NavViewModelProperty, value); }
		}

		private void btnMenu_Click(object sender, RoutedEventArgs e)
		{
			NavViewModel.OnMenuClicked(GetItemFromSender(sender));
		}

		/// <summary>
		/// Finishing the drop needs the sibling list of the node the drop landed on, so an
		/// unresolved target ends the drop here.
		/// </summary>
		private void OrderedItemOptionControl_AfterDragDropEvent(object sender, OrderedItemOptionControl.AfterDragDropEventArgs e)
		{
			var item = GetItemFromSender(sender);
			if (item is null)
				return;

			e.CompleteDrop(item.Parent.SubMenu.MenuList);
		}

		/// <summary>
		/// Accepts the MenuItem itself or an element whose DataContext is one, so the same lookup
		/// serves buttons, list items and context-menu controls.
		/// </summary>
		private MenuItem GetItemFromSender(object sender)
		{
			if (sender is MenuItem menu)
				return menu;

			return (sender as FrameworkElement)?.DataContext as MenuItem;
		}

		/// <summary>
		/// The copy command reads this control's own DataContext, not the sender's.
		/// </summary>
		private MenuItem GetItemFromContext()
		{
			return DataContext as MenuItem;
		}

		private void OrderedItemOptionControl_MoveUp(object sender, RoutedEventArgs e)
		{
			var item = GetItemFromSender(sender);
			if (item is null)
				return;

			// Reorders within the node's own sibling list, which is reached through its parent.
			item.Parent.SubMenu.MenuList.MoveItemUp(item);
		}

		private void OrderedItemOptionControl_MoveDown(object sender, RoutedEventArgs e)
		{
			var item = GetItemFromSender(sender);
			if (item is null)
				return;

			item.Parent.SubMenu.MenuList.MoveItemDown(item);
		}

		private void CntMenuItem_KeyDown(object sender, KeyEventArgs e)
		{
		}

		private void CntMenuItem_KeyUp(object sender, KeyEventArgs e)
		{
			if (e.Key == Key.Return)
			{
				var item = GetItemFromSender(sender);
				if (item is not null)
					NavViewModel.OnMenuClicked(item);
			}
		}

		private void mnuCopy_Click(object sender, RoutedEventArgs e)
		{
			// Any exception from the clipboard or a null item is caught and ignored, so a failed
			// copy gives no message.
			try
			{
				var item = GetItemFromContext();
				Clipboard.Clear();
				Clipboard.SetText(item.FullPath);
			}
			catch (Exception)
			{
			}
		}
	}
}
