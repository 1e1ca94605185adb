/*
 * Code-behind for a user control that displays a CiscoIntercomModel through the bindings in its
 * XAML.
 */
using System.Windows.Controls;
using Unique.Framework.StandardDirectory.Model;

namespace Unique.CAIRS.WPF.Areas.Switch
{
    /// <summary>
    /// Interaction logic for CiscoIntercomControl.xaml
    /// </summary>
    public partial class CiscoIntercomControl : UserControl
    {
        public CiscoIntercomControl()
        {
            this.InitializeComponent();
        }


        private CiscoIntercomModel m_ViewModel;
        public CiscoIntercomModel ViewModel
        {
            get { return m_ViewModel; }
            set
            {
                m_ViewModel = value;
                // The field and DataContext are set together, so assigning null clears both and
                // leaves the bindings with no source.
                DataContext = value;
                
            }
        }
    }
}
