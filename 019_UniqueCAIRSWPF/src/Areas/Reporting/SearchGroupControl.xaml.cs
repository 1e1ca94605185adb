/*
 * Code-behind for a tree of report search groups and fields. Each menu handler resolves its sender
 * to a group or field, either the model itself or an element bound to it, and calls that model's
 * add, copy or remove method. It then calls AnyItemsChanged on the view model held in DataContext.
 * Tree selection pushes the chosen field, or none, to the view model and marks the owning group
 * selected.
 */
using System.Windows;
using System.Windows.Controls;
using Unique.Meta.Report.ViewModel;

namespace Unique.CAIRS.WPF.Areas.Reporting
{
	/// <summary>
	/// Interaction logic for SearchGroupControl.xaml
	/// </summary>
	public partial class SearchGroupControl : UserControl
	{
		public SearchGroupControl()
		{
			this.InitializeComponent();
		}

		private BaseSearchViewModel DataMenu
		{
			get { return (BaseSearchViewModel)this.DataContext; }
		}

		/// <summary>
		/// Returns null when the sender is neither the group nor an element whose DataContext is
		/// one, so handlers silently ignore it.
		/// </summary>
		private ReportSearchGroup GetGroupFromSender(object sender)
		{
			if (sender is ReportSearchGroup group) return group;
			if (sender is FrameworkElement framework) return framework.DataContext as ReportSearchGroup;
			return null;
		}

		private void groupOption_Add(object sender, RoutedEventArgs e)
		{
			var group = this.GetGroupFromSender(sender);
			if (group == null) return;
			group.AddGroupToSelectedGroup();
			// Every structural change is followed by this notification so the view model sees the
			// edited tree.
			this.DataMenu.AnyItemsChanged();
		}

		private void groupOption_Delete(object sender, RoutedEventArgs e)
		{
			var group = this.GetGroupFromSender(sender);
			if (group == null) return;
			group.RemoveSelf();
			this.DataMenu.AnyItemsChanged();
		}

		private ReportSearchField GetItemFromSender(object sender)
		{
			if (sender is ReportSearchField item) return item;
			if (sender is FrameworkElement framework) return framework.DataContext as ReportSearchField;
			return null;
		}

		private void itemOption_Delete(object sender, RoutedEventArgs e)
		{
			var item = this.GetItemFromSender(sender);
			if (item == null) return;
			item.RemoveSelf();
			this.DataMenu.AnyItemsChanged();
		}

		private void treeSearch_SelectedItemChanged(object sender, RoutedPropertyChangedEventArgs<object> e)
		{
			// NewValue is the bound data item, so the group check runs first and the field check
			// second.
			var item = this.GetGroupFromSender(e.NewValue);
			if (item == null)
			{
				// a savedField was selected
				var savedField = this.GetItemFromSender(e.NewValue);
				if (savedField == null) return;
				// A selected field marks its parent group selected, so item is set before the
				// SetSelected call below.
				item = savedField.Parent;
				this.DataMenu.SetSelectedField(false, savedField.Field, null, null, savedField);
			}
			else
			{
				// Selecting a group clears any field selection.
				this.DataMenu.SetSelectedField(false, null, null, null, null);
			}
			item.SetSelected();
		}

		private void itemOption_Add(object sender, RoutedEventArgs e)
		{
			var item = this.GetItemFromSender(sender);
			if (item == null) return;
			item.AddCopy();
			this.DataMenu.AnyItemsChanged();
		}
	}
}
