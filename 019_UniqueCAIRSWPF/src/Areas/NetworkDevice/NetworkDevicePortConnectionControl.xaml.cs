/*
 * Code-behind that forwards item clicks from two child controls to the NewConnection object of the
 * ManageConnectionViewModel held in DataContext. If either the view model or its NewConnection is
 * null, the handlers do nothing, so clicks before data is bound are ignored.
 */
using Meta.Attribute.Model.Tabular;
using System.Windows;
using System.Windows.Controls;
using Unique.CAIRS.Common;
using WelbeNex.Linq;
using Unique.CoreBase;
using Unique.CoreBase.Computation;
using Unique.DTO.Table.Device;
using Unique.Meta;
using Unique.Primitive;
using Unique.Primitive.Configuration;
using Unique.Primitive.WPF.Element;
using Unique.Utilities;
using Unique.Utilities.Function;

namespace Unique.CAIRS.WPF.Areas.NetworkDevice
{
    /// <summary>
    /// Interaction logic for NetworkDevicePortConnectionControl.xaml
    /// </summary>
    public partial class NetworkDevicePortConnectionControl : UserControl
    {
        public NetworkDevicePortConnectionControl()
        {
            InitializeComponent();
        }


        /// <summary>
        /// The getter casts DataContext, so a non-null DataContext of any other type throws
        /// InvalidCastException.
        /// </summary>
        public ManageConnectionViewModel ViewModel
        {
            get
            {
                return (ManageConnectionViewModel)this.DataContext;
            }

            set
            {
                this.DataContext = value;
            }
        }

        private void CntConnection_ItemClick(object sender, RoutedEventArgs e)
        {
            ViewModel?.NewConnection?.ConnectionClick(sender, e);
        }
        /// <summary>
        /// The sender and event args are passed through unchanged, so the receiver can inspect
        /// which item was clicked.
        /// </summary>
        private void CntFilter_ItemClick(object sender, RoutedEventArgs e)
        {
            ViewModel?.NewConnection?.FilterClick(sender, e);
        }


    }
}
