/*
 * Code-behind that passes clicks on the control's item buttons on to ItemClick subscribers.
 */
using System;
using System.Windows;
using System.Windows.Controls;

namespace Unique.CAIRS.WPF.Areas.NetworkDevice
{
    /// <summary>
    /// Interaction logic for DropItemControl.xaml
    /// </summary>
    public partial class DropItemControl : UserControl
    {
        public DropItemControl()
        {
            InitializeComponent();
        }

        /// <summary>
        /// The button that was clicked arrives as sender; with no subscribers the click is silently
        /// dropped.
        /// </summary>
        public event EventHandler<RoutedEventArgs> ItemClick;

        private void BtnItem_Click(object sender, RoutedEventArgs e)
        {
            ItemClick?.Invoke(sender, e);
        }
    }
}
