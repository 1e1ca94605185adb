/*
 * Code-behind for a port display control that exposes two dependency properties, a label and a
 * ManageConnectionViewModel. Because they are dependency properties, XAML can bind them per port
 * instance instead of going through DataContext. Both default to null through their
 * PropertyMetadata.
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
using Unique.Utilities;
using Unique.Utilities.Function;

namespace Unique.CAIRS.WPF.Areas.NetworkDevice
{
    /// <summary>
    /// Interaction logic for NetworkDevicePortControl.xaml
    /// </summary>
    public partial class NetworkDevicePortControl : UserControl
    {
        public NetworkDevicePortControl()
        {
            InitializeComponent();
        }

        /// <summary>
        /// The getter passes the stored value through StringManip.ObjectToString rather than
        /// returning it as stored. The setter stores whatever object it is given.
        /// </summary>
        public object LabelText
        {
            get
            {
                return StringManip.ObjectToString(GetValue(LabelTextProperty));
            }
            set
            {
                SetValue(LabelTextProperty, value);
            }
        }

        /// <summary>
        /// Registered under the name "LabelText", which matches the CLR wrapper, so bindings and
        /// the wrapper reach the same value.
        /// </summary>
        public static readonly DependencyProperty LabelTextProperty = DependencyProperty.Register("LabelText", typeof(object), typeof(NetworkDevicePortControl), new PropertyMetadata(null));

        public ManageConnectionViewModel ConnectionViewModel
        {
            get
            {
                return (ManageConnectionViewModel)GetValue(ConnectionViewModelProperty);
            }
            set
            {
                SetValue(ConnectionViewModelProperty, value);
            }
        }

        /// <summary>
        /// Because the registered type is ManageConnectionViewModel, the wrapper's cast only ever
        /// sees that type or null.
        /// </summary>
        public static readonly DependencyProperty ConnectionViewModelProperty = DependencyProperty.Register("ConnectionViewModel", typeof(ManageConnectionViewModel), typeof(NetworkDevicePortControl), new PropertyMetadata(null));

    }
}
