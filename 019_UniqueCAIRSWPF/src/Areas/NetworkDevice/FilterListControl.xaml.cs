/*
 * Code-behind that re-raises clicks on the control's item buttons as its ItemClick event.
 */
using System;
using System.Windows;
using System.Windows.Controls;

namespace Unique.CAIRS.WPF.Areas.NetworkDevice
{
    /// <summary>
    /// Interaction logic for FilterListControl.xaml
    /// </summary>
    public partial class FilterListControl : UserControl
    {
        public FilterListControl()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Handlers get the clicked button as sender together with the same routed event arguments.
        /// </summary>
        public event EventHandler<RoutedEventArgs> ItemClick;

        private void BtnItem_Click(object sender, RoutedEventArgs e)
        {
            ItemClick?.Invoke(sender, e);
        }
    }
}
