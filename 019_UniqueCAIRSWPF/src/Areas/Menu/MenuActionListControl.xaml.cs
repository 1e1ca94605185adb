/*
 * Hosts a list of report action items and sends the chosen item to the ReportMenuViewModel held in
 * DataContext, whether it is chosen by a button click or by Return. Both paths turn the event
 * source into an ActionItem the same way before calling OnActionItemClicked.
 */
using Unique.CAIRS.Common;
using Unique.CAIRS.WPF.Areas.Reporting;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;

namespace Unique.CAIRS.WPF.Areas.Menu
{
	public partial class MenuActionListControl : UserControl
	{
		public MenuActionListControl()
		{
			InitializeComponent();
		}

		private void btnAction_Click(object sender, RoutedEventArgs e)
		{
			ActionItem item = GetItemFromSender(sender);
			ViewModel.OnActionItemClicked(item);
		}

		/// <summary>
		/// Requires DataContext to be a ReportMenuViewModel: another type throws on the cast, and
		/// null fails at the first call through it.
		/// </summary>
		private ReportMenuViewModel ViewModel => (ReportMenuViewModel)DataContext;


		private ActionItem GetItemFromSender(object sender)
		{
			// The source is either the item itself or an element whose DataContext is an
			// ActionItem; anything else yields null.
			if (sender is ActionItem item)
				return item;

			return (sender as FrameworkElement)?.DataContext as ActionItem;
		}


		internal void FocusOnActionList()
		{
			lstAction.Focus();
			if (lstAction.SelectedItem == null && lstAction.HasItems)
			{
				lstAction.SelectedItem = lstAction.Items[0];
			}

			// ContainerFromItem gives null when no container exists yet for the item, and then
			// only the list itself keeps focus.
			if (lstAction.SelectedItem != null && lstAction.ItemContainerGenerator.ContainerFromItem(lstAction.SelectedItem) is ListBoxItem actionItem)
			{
				actionItem.Focus();
			}
		}


		private void lstAction_KeyUp(object sender, KeyEventArgs e)
		{
			// Return is acted on only with neither Alt nor Ctrl held.
			if ((Keyboard.Modifiers & ModifierKeys.Alt) > 0 || (Keyboard.Modifiers & ModifierKeys.Control) > 0)
				return;

			if (e.Key == Key.Return)
			{
				// With nothing selected, a null item is passed on.
				ActionItem item = GetItemFromSender(lstAction.SelectedItem);
				ViewModel.OnActionItemClicked(item);
				e.Handled = true;
			}
		}
	}
}
