/*
 * Three settings for when a menu tile shows focus: always, never, or while hovered.
 */
using Unique.CAIRS.WPF.Util;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Media.Animation;

namespace Unique.CAIRS.WPF.Areas.Menu
{
    public enum ShowFocusOption
    {
        Always,
        Never,
        Hover
    };
}
