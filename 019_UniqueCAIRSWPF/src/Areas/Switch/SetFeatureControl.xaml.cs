/*
 * Control that exposes its StandardSetViewModel as a WPF dependency property, so XAML can bind it.
 */
using Unique.Framework.StandardDirectory.Model;



using System.Windows;
using System.Windows.Controls;

using System.ComponentModel;
using System.Diagnostics;
using System.Xml.Serialization;

using Unique.CAIRS.Common.Data;

namespace Unique.CAIRS.WPF.Areas.Switch
{
    /// <summary>
    /// Interaction logic for SetFeatureControl.xaml
    /// </summary>
    public partial class SetFeatureControl : UserControl
    {
        /// <summary>
        /// Registered under the name "ViewModel" to match the wrapper property below, with a
        /// default of null. The wrapper must go only through GetValue/SetValue.
        /// </summary>
        public static readonly DependencyProperty StateProperty =
                DependencyProperty.Register("ViewModel", typeof(StandardSetViewModel), typeof(SetFeatureControl), new PropertyMetadata(null));

        public SetFeatureControl()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Hidden from designer serialization so the designer does not persist the view model.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public StandardSetViewModel ViewModel
        {
            get { return (StandardSetViewModel)GetValue(StateProperty); }
            set { SetValue(StateProperty, value); }
        }

    }
}
