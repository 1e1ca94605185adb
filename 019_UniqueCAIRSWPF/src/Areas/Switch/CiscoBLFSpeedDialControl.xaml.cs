/*
 * Code-behind for a speed dial view that works the same way: assigning a CiscoBLFSpeedDialModel to
 * ViewModel makes it the data source for the XAML bindings.
 */
using System.Windows;
using System.Windows.Controls;
using Unique.Framework.StandardDirectory.Model;

namespace Unique.CAIRS.WPF.Areas.Switch
{
    /// <summary>
    /// Interaction logic for CiscoBLFSpeedDialControl.xaml
    /// </summary>
    public partial class CiscoBLFSpeedDialControl : UserControl
    {
        private CiscoBLFSpeedDialModel m_ViewModel = null;

        public CiscoBLFSpeedDialControl()
        {
            InitializeComponent();
        }

        public CiscoBLFSpeedDialModel ViewModel
        {
            get
            {
                return m_ViewModel;
            }
            set
            {
                m_ViewModel = value;
                // The getter returns only the field, so a DataContext set directly elsewhere does
                // not show up through ViewModel.
                this.DataContext = value;
            }
        }
    }
}
