/*
 * Code-behind for a searchable drilldown list whose DataContext is expected to be an
 * ISearchCollection. Both an item button click and the Return key in the search box raise
 * ItemClick. On Return, the first entry from TryGetFirst becomes the sender, so listeners handle
 * mouse and keyboard selection through one event.
 */
using Meta.Attribute.Model.Tabular;
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using Unique.CAIRS.Common;
using WelbeNex.Linq;
using Unique.CoreBase;
using Unique.CoreBase.Computation;
using Unique.DTO.Table.Device;
using Unique.Meta;
using Unique.Meta.Primitive;
using Unique.Primitive;
using Unique.Primitive.Configuration;
using Unique.Primitive.WPF.Element;
using Unique.Utilities;
using Unique.Utilities.Function;

namespace Unique.CAIRS.WPF.Areas.NetworkDevice
{
    /// <summary>
    /// Interaction logic for PortDrilldownControl.xaml
    /// </summary>
    public partial class PortDrilldownControl : UserControl
    {
        public PortDrilldownControl()
        {
            InitializeComponent();

        }

        public event EventHandler<RoutedEventArgs> ItemClick;

        private void BtnItem_Click(object sender, RoutedEventArgs e)
        {
            // Raised with the clicked button as sender; nothing happens if no handler is attached.
            ItemClick?.Invoke(sender, e);
        }

        private void BtnSearch_Click(object sender, RoutedEventArgs e)
        {
        }

        private void BtnClearSearch_Click(object sender, RoutedEventArgs e)
        {
            txtSearch.Text = string.Empty;
        }
        private void TxtSearch_KeyDown(object sender, System.Windows.Input.KeyEventArgs e)
        {
            if (e.Key == Key.Return)
            {
                var first = GetBinding().TryGetFirst();
                // A null result from TryGetFirst means no event is raised.
                if (first != null)
                {
                    ItemClick?.Invoke(first, e);
                }
            }
        }

        /// <summary>
        /// The cast is evaluated on every call, so a DataContext of another type throws
        /// InvalidCastException when Return is pressed.
        /// </summary>
        ISearchCollection GetBinding()
        {
            return (ISearchCollection)DataContext;
        }
    }
}
