/*
 * Code-behind that only loads the control's XAML and adds no behavior of its own.
 */
using System.Windows.Controls;

namespace Unique.CAIRS.WPF.Areas.PendingChange
{
    /// <summary>
    /// PendingValueControl.xaml 的交互逻辑
    /// </summary>
    public partial class PendingValueControl : UserControl
    {
        public PendingValueControl()
        {
            InitializeComponent();
        }
    }
}
