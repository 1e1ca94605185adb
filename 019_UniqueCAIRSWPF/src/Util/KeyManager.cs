using System.Windows.Input;

namespace Unique.CAIRS.WPF.Util
{
    /// <summary>
    /// Keyboard shortcuts of the list editors (Ctrl+Shift+A adds a row).
    /// </summary>
    public static class KeyManager
    {
        /// <summary>
        /// True when the key is the one asked for and Ctrl and Shift are held exactly as asked.
        /// </summary>
        public static bool IsKeyPressed(KeyEventArgs e, Key key, bool control, bool shift)
        {
            if (e == null || e.Key != key)
                return false;
            ModifierKeys modifiers = Keyboard.Modifiers;
            return ((modifiers & ModifierKeys.Control) != 0) == control
                && ((modifiers & ModifierKeys.Shift) != 0) == shift;
        }
    }
}
