/*
 * Code-behind for a user control that displays a CiscoSpeedDialModel through the bindings in its
 * XAML.
 */
using System.Windows.Controls;
using Unique.Framework.StandardDirectory.Model;

namespace Unique.CAIRS.WPF.Areas.Switch
{
    /// <summary>
    /// Interaction logic for CiscoSpeedDialControl.xaml
    /// </summary>
    public partial class CiscoSpeedDialControl : UserControl
    {
        public CiscoSpeedDialControl()
        {
            this.InitializeComponent();
        }


        private CiscoSpeedDialModel m_ViewModel;
        public CiscoSpeedDialModel ViewModel
        {
            get { return m_ViewModel; }
            set
            {
                m_ViewModel = value;
                // The getter returns the field, not DataContext, so a DataContext changed
                // elsewhere is not reflected by ViewModel.
                DataContext = value;
                
            }
        }
    }
}
