/*
 * Event data naming the button a command acts on.
 */
using System;

namespace Unique.CAIRS.WPF.Areas.Switch
{
    public class ButtonEventArgs : EventArgs
    {
        public ButtonItemViewModel Button { get; set; }
    }
}
