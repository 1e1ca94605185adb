/*
 * Code-behind that forwards clicks on the control's item buttons to subscribers of ItemClick.
 */
using System;
using System.Windows;
using System.Windows.Controls;

namespace Unique.CAIRS.WPF.Areas.NetworkDevice
{
    /// <summary>
    /// Interaction logic for DropFilterControl.xaml
    /// </summary>
    public partial class DropFilterControl : UserControl
    {
        public DropFilterControl()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Handlers receive the clicked button as sender and the original routed event arguments
        /// unchanged.
        /// </summary>
        public event EventHandler<RoutedEventArgs> ItemClick;

        private void BtnItem_Click(object sender, RoutedEventArgs e)
        {
            ItemClick?.Invoke(sender, e);
        }
    }
}
