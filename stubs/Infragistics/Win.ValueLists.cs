// Stands in for the value-list protocol of Infragistics.Win (IValueList / IValueListOwner), its
// appearance resolution types, and DropDownManager (Infragistics' drop-down host), over a ToolStripDropDown.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace Infragistics.Win
{
    public enum ValueListChangeType { Reset, ItemAdded, ItemRemoved, ItemChanged }

    public class ValueListChangedEventArgs : EventArgs
    {
        public ValueListChangedEventArgs() { }
        public ValueListChangedEventArgs(ValueListChangeType changeType) { ChangeType = changeType; }
        public ValueListChangeType ChangeType { get; }
    }

    public delegate void ValueListChangedEventHandler(object sender, ValueListChangedEventArgs e);

    /// <summary>The editor or cell that drops a value list down and is told of its selection.</summary>
    public interface IValueListOwner
    {
        Control Control { get; }
        Control EditControl { get; }
        void OnSelectedItemChanged();
        void OnSelectionChangeCommitted();
        void OnCloseUp();
    }

    /// <summary>A list that an owner can drop down and that maps values to display texts.</summary>
    public interface IValueList
    {
        void Activate(IValueListOwner owner);
        void DeActivate(IValueListOwner owner);
        void CloseUp();
        bool DropDown(Rectangle editAreaInScreenCoords, int index, string text);
        string GetText(int index);
        string GetText(object dataValue, ref int index);
        object GetValue(int index);
        object GetValue(string text, ref int index);
        /// <summary>The value of the first item from beginAtIndex on whose text is text (or, when partial, starts with it); index is set to that item.</summary>
        object GetValue(string text, ref int index, int beginAtIndex, bool partial);
        bool IsDroppedDown { get; }
        int ItemCount { get; }
        event ValueListChangedEventHandler ListChanged;
        void MoveFirstItemLastItem(bool last);
        void MoveNextItemPreviousItem(bool previous);
        void ResolveItemAppearance(int itemIndex, ref AppearanceData appData, ref AppearancePropFlags flags, AppStyling.ComponentRole componentRole);
        void ScrollPageUpPageDown(bool pageUp);
        int SelectedItemIndex { get; set; }
        bool ShouldDisplayImage { get; }
        bool ShouldDisplayText { get; }
        bool SortByValue { get; }
    }

    [Flags]
    public enum AppearancePropFlags : long
    {
        None = 0, BackColor = 1, ForeColor = 2, BorderColor = 4, FontData = 8, Image = 16, TextHAlign = 32, TextVAlign = 64, BackColor2 = 128,
        AllRender = BackColor | ForeColor | BorderColor | FontData | Image | TextHAlign | TextVAlign | BackColor2
    }

    /// <summary>Resolved appearance values, filled in by whoever has them for the flags still unset.</summary>
    public struct AppearanceData
    {
        public Color BackColor;
        public Color BackColor2;
        public Color ForeColor;
        public Color BorderColor;
        public object Image;
        public HAlign TextHAlign;
        public VAlign TextVAlign;

        /// <summary>Copies the appearance's set values for the requested flags and clears those flags.</summary>
        public static void Merge(ref AppearanceData data, Appearance appearance, ref AppearancePropFlags flags)
        {
            if (appearance == null) return;
            if ((flags & AppearancePropFlags.BackColor) != 0 && !appearance.BackColor.IsEmpty) { data.BackColor = appearance.BackColor; flags &= ~AppearancePropFlags.BackColor; }
            if ((flags & AppearancePropFlags.ForeColor) != 0 && !appearance.ForeColor.IsEmpty) { data.ForeColor = appearance.ForeColor; flags &= ~AppearancePropFlags.ForeColor; }
            if ((flags & AppearancePropFlags.BorderColor) != 0 && !appearance.BorderColor.IsEmpty) { data.BorderColor = appearance.BorderColor; flags &= ~AppearancePropFlags.BorderColor; }
            if ((flags & AppearancePropFlags.Image) != 0 && appearance.Image != null) { data.Image = appearance.Image; flags &= ~AppearancePropFlags.Image; }
        }
    }

    /// <summary>
    /// Shows a control as a drop-down below an owner's edit area; one drop-down per owner. Closing
    /// it (by code or by clicking elsewhere) calls the close handler given to DropDown.
    /// </summary>
    public static class DropDownManager
    {
        private class Entry
        {
            public ToolStripDropDown DropDown;
            public Control Content;
            public Control OldParent;
            public EventHandler CloseHandler;
        }

        private static readonly Dictionary<object, Entry> open = new Dictionary<object, Entry>();

        public static bool DropDown(object owner, Control dropDownControl, Control ownerControl, EventHandler closeUpHandler, Rectangle exclusionRect, Size size, Point location, bool takeFocus)
        {
            CloseDropDown(owner);
            Entry entry = new Entry { Content = dropDownControl, OldParent = dropDownControl.Parent, CloseHandler = closeUpHandler };
            dropDownControl.Size = size;
            ToolStripControlHost host = new ToolStripControlHost(dropDownControl) { AutoSize = false, Size = size, Margin = Padding.Empty, Padding = Padding.Empty };
            ToolStripDropDown dropDown = new ToolStripDropDown { AutoSize = false, Size = size, Padding = Padding.Empty, AutoClose = true };
            dropDown.Items.Add(host);
            dropDown.Closed += (s, e) =>
            {
                if (open.ContainsKey(owner) && open[owner] == entry) open.Remove(owner);
                entry.CloseHandler?.Invoke(owner, EventArgs.Empty);
            };
            entry.DropDown = dropDown;
            open[owner] = entry;
            dropDown.Show(location);
            if (takeFocus) dropDownControl.Focus();
            return true;
        }

        public static bool IsDroppedDown(object owner)
        {
            return open.ContainsKey(owner);
        }

        /// <summary>Closes the owner's drop-down without calling its close handler.</summary>
        public static void CloseDropDown(object owner)
        {
            Entry entry;
            if (!open.TryGetValue(owner, out entry)) return;
            open.Remove(owner);
            entry.CloseHandler = null;
            entry.DropDown.Close();
        }
    }
}

namespace Infragistics.Win.AppStyling
{
    /// <summary>The role a component plays when its style is looked up in the style library.</summary>
    public class ComponentRole
    {
        public ComponentRole(string roleName) { RoleName = roleName; }
        public string RoleName { get; }
    }
}
