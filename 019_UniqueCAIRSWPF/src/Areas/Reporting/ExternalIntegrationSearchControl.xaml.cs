/*
 * Displays an external integration set after letting it prepare itself for binding.
 */
using System.Windows;
using System.Windows.Controls;
using Unique.Meta.Report;
using Unique.UtilityBase.Utility;

namespace Unique.CAIRS.WPF.Areas.Reporting
{
    /// <summary>
    /// Interaction logic for ExternalIntegrationSearchControl.xaml
    /// </summary>
    public partial class ExternalIntegrationSearchControl : UserControl
    {
        public ExternalIntegrationSearchControl()
        {
            InitializeComponent();
        }

        public void BindModel(ExternalIntegrationSet model)
        {
            // BeforeBindData runs before the DataContext is assigned, so the bindings read the
            // prepared state.
            model.BeforeBindData();
            DataContext = model;
        }
    }
}
