/*
 * Code-behind for a parameter value control whose change-password button asks the user for a new
 * password in a dialog and writes it to the bound FeatureParameterDataModel.
 */
using System.Windows;
using System.Windows.Controls;
using Unique.CAIRS.WPF.Element.Form;
using Unique.Framework.StandardDirectory.Model;

namespace Unique.CAIRS.WPF.Areas.Switch
{
    /// <summary>
    /// Interaction logic for SetFeatureParameterValueControl.xaml
    /// </summary>
    public partial class SetFeatureParameterValueControl : UserControl
    {
        public SetFeatureParameterValueControl()
        {
            this.InitializeComponent();
        }

        private void BtnChangePassword_Click(object sender, RoutedEventArgs e)
        {
            // This is a direct cast, so a DataContext of another type throws instead of reaching
            // the null check.
            FeatureParameterDataModel thisModel = (FeatureParameterDataModel)DataContext;
            if (thisModel is null)
            {
                MessageBox.Show("There is no data bound to this password.  Unable to change password.");
                return;
            }

            FrmCreatePassword frm = new FrmCreatePassword();
            NewPasswordResult result = frm.ShowGetNewPassword(false, false);
            // A cancelled dialog leaves the model unchanged, and only a confirmed result reaches
            // UpdatePassword.
            if (result.Cancelled) return;
            thisModel.UpdatePassword(result.Password);
        }
    }
}
