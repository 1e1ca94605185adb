/*
 * Adds an available field to the custom report when its button is clicked, reading the field from
 * the button's DataContext and the CustomReportViewModel from the hosting window's DataContext.
 */
using System.Windows;
using System.Windows.Controls;

using Unique.CAIRS.WPF.Areas.Reporting;

namespace Unique.CAIRS.WPF.Areas.Reporting
{
    /// <summary>
    /// Interaction logic for FieldSelectionItemControl.xaml
    /// </summary>
    public partial class FieldSelectionItemControl : UserControl
    {
        public FieldSelectionItemControl()
        {
            InitializeComponent();
        }

        private FrameworkElement GetControl(object sender)
        {
            return (FrameworkElement)sender;
        }
        private Unique.Meta.Report.ViewModel.AvailableField GetBinding(object sender)
        {
            return (Unique.Meta.Report.ViewModel.AvailableField)GetControl(sender).DataContext;
        }

        /// <summary>
        /// Looked up on every access rather than cached; the cast throws if the window's
        /// DataContext is not a CustomReportViewModel.
        /// </summary>
        private CustomReportViewModel DataModel
        {
            get
            {
                Window w = Window.GetWindow(this);
                CustomReportViewModel m = (CustomReportViewModel)w.DataContext;

                return m;
            }
        }

        private void BtnItem_Click(object sender, RoutedEventArgs e)
        {
            var item = GetBinding(sender);
            DataModel.AddSelectedAvailableItem(item);
        }
    }
}
