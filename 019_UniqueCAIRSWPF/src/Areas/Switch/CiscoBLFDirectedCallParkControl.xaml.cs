/*
 * Code-behind for a directed call park view: the caller assigns a CiscoBLFDirectedCallParkModel
 * through ViewModel, and the control's XAML bindings then read from that model.
 */
using System.Windows;
using System.Windows.Controls;
using Unique.Framework.StandardDirectory.Model;

namespace Unique.CAIRS.WPF.Areas.Switch
{
    /// <summary>
    /// Interaction logic for CiscoBLFDirectedCallParkControl.xaml
    /// </summary>
    public partial class CiscoBLFDirectedCallParkControl : UserControl
    {
        CiscoBLFDirectedCallParkModel m_ViewModel = null;

        public CiscoBLFDirectedCallParkControl()
        {
            InitializeComponent();
        }

        public CiscoBLFDirectedCallParkModel ViewModel
        {
            get
            {
                return m_ViewModel;
            }
            set
            {
                m_ViewModel = value;
                // Setting DataContext in the setter keeps the field and the binding source the
                // same object; assigning null clears both.
                this.DataContext = value;
            }
        }
    }
}
