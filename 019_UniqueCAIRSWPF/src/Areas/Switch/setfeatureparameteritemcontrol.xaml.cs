/*
 * Code-behind for a parameter item control that only loads its XAML-defined layout in the
 * constructor.
 */
using System.Windows.Controls;

namespace Unique.CAIRS.WPF.Areas.Switch
{
    /// <summary>
    /// Interaction logic for SetFeatureParameterItemControl.xaml
    /// </summary>
    public partial class SetFeatureParameterItemControl : UserControl
    {
        public SetFeatureParameterItemControl()
        {
            this.InitializeComponent();
        }
    }
}
