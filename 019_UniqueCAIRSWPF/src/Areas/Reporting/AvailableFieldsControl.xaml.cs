/*
 * Lists the fields of the report's selected source and adds one to the report on a double-click,
 * on Enter in the list, on a click of a field button, or on Enter in the search box. Every
 * addition goes through AddSelectedAvailableItem on the CustomReportViewModel held as DataContext.
 * Item button clicks are also raised outward through ItemClick.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using Unique.Meta.Primitive;

namespace Unique.CAIRS.WPF.Areas.Reporting
{
    /// <summary>
    /// Interaction logic for AvailableFieldsControl.xaml
    /// </summary>
    public partial class AvailableFieldsControl : UserControl
    {

        public AvailableFieldsControl()
        {
            InitializeComponent();
        }



        private void lstAvailable_MouseDoubleClick(object sender, MouseButtonEventArgs e)
        {
            DataModel.AddSelectedAvailableItem(lstAvailable.SelectedItem);
        }

        private void lstAvailable_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.Key == Key.Return)
            {
                DataModel.AddSelectedAvailableItem(lstAvailable.SelectedItem);
                e.Handled = true;
            }
        }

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
                // Enter in the search box adds the first entry that TryGetFirst returns from the
                // selected source's field list; if that list is null, null is passed on.
                var item = GetBinding()?.TryGetFirst();
                DataModel.AddSelectedAvailableItem(item);
            }
        }


        /// <summary>
        /// Casts the DataContext on each access, so the control must be bound to a
        /// CustomReportViewModel before any of these handlers run.
        /// </summary>
        private CustomReportViewModel DataModel => (CustomReportViewModel)DataContext;

        private ISearchCollection GetBinding()
        {
            return DataModel.SelectedSource.FieldList;
        }

        private void BtnField_Click(object sender, RoutedEventArgs e)
        {
            DataModel.AddSelectedAvailableItem(sender);
        }

        private void LstField_KeyDown(object sender, KeyEventArgs e)
        {

        }

        private void LblSearchIndicator_MouseLeftButtonUp(object sender, MouseButtonEventArgs e)
        {
            if (e.ClickCount == 1)
            {
                var label = (Label)sender;
                // Only the first click of a sequence moves keyboard focus to the label's Target
                // element.
                Keyboard.Focus((IInputElement)label.Target);
            }
        }
    }
}
