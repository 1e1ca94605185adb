/*
 * Code-behind for a control that loads its XAML and forwards mouse-wheel scrolling from an inner
 * element to that element's parent, so an enclosing container scrolls instead of the inner
 * element.
 */
using System.Windows.Controls;

namespace Unique.CAIRS.WPF.Areas.PendingChange
{
    /// <summary>
    /// PendingChangeSetControl.xaml 的交互逻辑
    /// </summary>
    public partial class PendingChangeSetControl : UserControl
    {
        public PendingChangeSetControl()
        {
            InitializeComponent();
        }

        /// <summary>
        /// 按下滚轮时教父传递给父层
        /// </summary>
        private void GrdValue_PreviewMouseWheel(object sender, System.Windows.Input.MouseWheelEventArgs e)
        {
            // Marking the original event handled keeps the inner element from using the scroll
            // itself.
            e.Handled = true;
            var eventArg = new System.Windows.Input.MouseWheelEventArgs(e.MouseDevice, e.Timestamp, e.Delta);
            // Sent as an ordinary MouseWheel event so the parent and its ancestors handle it as a
            // normal wheel scroll.
            eventArg.RoutedEvent = System.Windows.Controls.DataGrid.MouseWheelEvent;
            eventArg.Source = sender;
            var parent = ((Control)sender).Parent as System.Windows.UIElement;
            // The parent is taken from the sender's logical Parent.
            parent.RaiseEvent(eventArg);
        }
    }
}
