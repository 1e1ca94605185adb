/*
 * Code-behind for the advanced pivot query setup control; it only loads its markup, which supplies
 * the layout and bindings.
 */
using System.Windows.Controls;
using Unique.Meta.Report;

namespace Unique.CAIRS.WPF.Areas.Reporting
{
    /// <summary>
    /// Interaction logic for AdvancedPivotQuerySetupControl.xaml
    /// </summary>
    public partial class AdvancedPivotQuerySetupControl : UserControl
    {
        public AdvancedPivotQuerySetupControl()
        {
            InitializeComponent();
        }
    }
}
