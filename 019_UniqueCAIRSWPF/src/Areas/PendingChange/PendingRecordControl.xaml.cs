/*
 * Code-behind for a record control. When its expand check box is checked or unchecked while Ctrl
 * is held, it sets IsExpanded on every record in the owning change set. Without Ctrl, the toggle
 * affects only the bound record.
 */
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using Unique.Framework.Logging.Model;

namespace Unique.CAIRS.WPF.Areas.PendingChange
{
    /// <summary>
    /// PendingRecordControl.xaml 的交互逻辑
    /// </summary>
    public partial class PendingRecordControl : UserControl
    {
        public PendingRecordControl()
        {
            InitializeComponent();
        }

        private void ChkExpandRecord_Checked(object sender, RoutedEventArgs e)
        {
            // Ctrl+check expands every record in the change set.
            this.ToggleAllCollapseExpand(true);
        }

        private void ChkExpandRecord_Unchecked(object sender, RoutedEventArgs e)
        {
            // Ctrl+uncheck collapses every record in the change set.
            this.ToggleAllCollapseExpand(false);
        }

        /// <summary>
        /// 折叠所有CS打开
        /// </summary>
        private void ToggleAllCollapseExpand(bool doExpand)
        {
            // 若没按Ctrl
            if (IsCtrlPressed() == false)
                return;
            // Nothing happens unless the control is bound to a PendingChangeRecordModel.
            var vm = this.DataContext as PendingChangeRecordModel;
            if (vm == null)
                return;

            // Setting IsExpanded on this control's own record can fire its check box handler
            // again; the flag makes that nested call return at once.
            if (m_inMultiExpand)
                return;
            m_inMultiExpand = true;
            try
            {
                var pending = vm.Parent;
                foreach (var item in pending.RecordList)
                {
                    item.IsExpanded = doExpand;
                }
            }
            finally
            {
                // Reset in finally so a setter that throws does not leave the control locked out
                // of later bulk toggles.
                m_inMultiExpand = false;
            }            
        }
        /// <summary>
        /// True only while a bulk expand or collapse is running on this instance.
        /// </summary>
        private bool m_inMultiExpand = false;

        /// <summary>
        /// 判断ctrl是否被按下
        /// </summary>
        private bool IsCtrlPressed()
        {
            return (Keyboard.IsKeyDown(Key.LeftCtrl) || Keyboard.IsKeyDown(Key.RightCtrl));
        }

    }
}
