/*
 * Opens the function-builder popup for a field. The provider in the button's DataContext gets a
 * FunctionEditManager, created on first use and kept afterward, whose Field and AvailableFunctions
 * are refreshed before the popup is shown.
 */
using System.Windows;
using System.Windows.Controls;

namespace Unique.CAIRS.WPF.Areas.Reporting
{
    /// <summary>
    /// Interaction logic for FunctionPopupEditor.xaml
    /// </summary>
    public partial class FunctionPopupEditor : UserControl
    {
        public FunctionPopupEditor()
        {
            InitializeComponent();
        }

        private IFunctionEditorProvider GetFunctionEditorFromSender(object sender)
        {
            return (sender as Control).DataContext as IFunctionEditorProvider;
        }

        private void btnUpdateFunctions_Click(object sender, RoutedEventArgs e)
        {
            OpenFunctionEditor(sender);
        }

        private void OpenFunctionEditor(object sender)
        {
            IFunctionEditorProvider provider = GetFunctionEditorFromSender(sender);
            // Without a provider there is no field to edit, so the user is told and the popup
            // stays closed.
            if (provider == null)
            {
                MessageBox.Show("Unable to display function builder.");
                return;
            }

            if (provider.FunctionEditor == null)
            {
                provider.FunctionEditor = new FunctionEditManager();
            }

            // Reset on every open, so the editor reflects the provider's current field and a fresh
            // option list.
            provider.FunctionEditor.Field = provider.Field;
            provider.FunctionEditor.AvailableFunctions = new Unique.Meta.Report.FunctionOptionList();

            popupFunction.IsOpen = true;
         }
    }
}
