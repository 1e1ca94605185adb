// Stands in for more of Infragistics.Win.UltraWinToolbars (Infragistics' toolbars and ribbon):
// customized captions, contextual tab groups, gallery layout settings and active items, the
// element under a screen point, and the settings the designer code gives tools and dock areas.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Infragistics.Shared;

namespace Infragistics.Win.UltraWinToolbars
{
    public enum StateButtonToolbarDisplayStyle { Default, Glyph, StateButton, CheckBox }
    public enum GalleryArea { DropDown, Ribbon }

    public abstract partial class ToolBase
    {
        /// <summary>The caption this instance shows instead of the shared one.</summary>
        public string CustomizedCaption
        {
            get { return InstanceProps.Caption; }
            set { InstanceProps.Caption = value; ToolbarsManager?.RefreshItems(this); }
        }

        /// <summary>The shared settings, as the designer code reaches them.</summary>
        public SharedProps SharedPropsInternal { get { return SharedProps; } }

        /// <summary>Set by localizable designer code; the resources are applied through ApplyResources.</summary>
        public string ForceApplyResources { get; set; }
    }

    public partial class ToolsCollection
    {
        /// <summary>The tools of this area (the stand-in has no tools inherited from a base form).</summary>
        public ToolsCollection NonInheritedTools { get { return this; } }

        /// <summary>Walks the tools in the order they were added.</summary>
        public new ToolEnumerator GetEnumerator() { return new ToolEnumerator(items); }
    }

    /// <summary>Walks the tools of a ToolsCollection (MoveNext, then Current).</summary>
    public class ToolEnumerator : IEnumerator<ToolBase>
    {
        private readonly IList<ToolBase> tools;
        private int index = -1;

        public ToolEnumerator(IList<ToolBase> tools) { this.tools = tools; }

        public ToolBase Current { get { return index >= 0 && index < tools.Count ? tools[index] : null; } }
        object System.Collections.IEnumerator.Current { get { return Current; } }
        public bool MoveNext() { if (index < tools.Count) index++; return index < tools.Count; }
        public void Reset() { index = -1; }
        public void Dispose() { }
    }

    public partial class OptionSetsCollection
    {
        /// <summary>Adds an option set made by the caller; returns its index.</summary>
        public int Add(OptionSet optionSet) { InternalAdd(optionSet); return IndexOf(optionSet); }
    }

    public partial class UltraToolbar
    {
        /// <summary>The toolbar's tools (the stand-in has no tools inherited from a base form).</summary>
        public ToolsCollection NonInheritedTools { get { return Tools; } }
    }

    public partial class UltraToolbarsDockArea
    {
        public int InitialResizeAreaExtent { get; set; }
    }

    public partial class StateButtonTool
    {
        public StateButtonToolbarDisplayStyle ToolbarDisplayStyle { get; set; }
    }

    public partial class PopupMenuTool
    {
        /// <summary>Whether the button part of a segmented state button is pressed.</summary>
        public bool Checked { get; set; }
        public DropDownArrowStyle DropDownArrowStyleResolved { get { return DropDownArrowStyle == DropDownArrowStyle.Default ? DropDownArrowStyle.Standard : DropDownArrowStyle; } }
    }

    /// <summary>Which items of a gallery show their text.</summary>
    public enum ShowGalleryItemText { AllItems }

    public partial class PopupGalleryTool
    {
        /// <summary>Which gallery items show their text (kept; the drop-down shows every item's text).</summary>
        public ShowGalleryItemText ShowItemText { get; set; } = ShowGalleryItemText.AllItems;
        public bool ShowPreviewInRibbon { get; set; }
        public int MinPreviewColumns { get; set; }
        public int MaxPreviewColumns { get; set; }
        public int MinDropDownColumns { get; set; }
    }

    public partial class GalleryToolItem
    {
        /// <summary>The element that shows the item in the gallery's open drop-down, or null when it is not shown.</summary>
        public UIElement GetUIElement(PopupGalleryTool gallery, GalleryToolItemGroup group, GalleryArea area)
        {
            ToolStripMenuItem shown;
            if (area != GalleryArea.DropDown || !gallery.shownItems.TryGetValue(this, out shown) || !shown.Visible || shown.Owner == null) return null;
            if (group != null && !group.Items.Contains(this)) return null;
            return new UIElement(null, shown.Owner.RectangleToScreen(shown.Bounds), this);
        }
    }

    public partial class GalleryToolItemEventArgs
    {
        public PopupGalleryTool GalleryTool { get { return Tool; } }
    }

    /// <summary>A group of ribbon tabs shown only while the group is visible.</summary>
    public class ContextualTabGroup : KeyedSubObjectBase
    {
        private bool visible = true;
        public ContextualTabGroup(string key) : base(key) { Caption = key; }
        public ContextualTabGroup(string key, string caption) : base(key) { Caption = caption; }
        internal UltraToolbarsManager Manager { get; set; }
        public string Caption { get; set; }
        public bool Visible { get { return visible; } set { visible = value; Manager?.Rebuild(); } }
    }

    public class ContextualTabGroupsCollection : KeyedSubObjectsCollectionBase<ContextualTabGroup>
    {
        private readonly UltraToolbarsManager manager;
        internal ContextualTabGroupsCollection(UltraToolbarsManager manager) { this.manager = manager; }
        public int Add(ContextualTabGroup group) { group.Manager = manager; InternalAdd(group); manager.Rebuild(); return Count - 1; }
        public void Remove(ContextualTabGroup group) { InternalRemove(group); manager.Rebuild(); }
    }

    public partial class RibbonTab
    {
        private ContextualTabGroup contextualTabGroup;
        public ContextualTabGroup ContextualTabGroup { get { return contextualTabGroup; } set { contextualTabGroup = value; Manager?.Rebuild(); } }
    }

    public partial class Ribbon
    {
        private ContextualTabGroupsCollection contextualTabGroups;
        public ContextualTabGroupsCollection ContextualTabGroups { get { return contextualTabGroups ?? (contextualTabGroups = new ContextualTabGroupsCollection(manager)); } }
    }

    public partial class UltraToolbarsManager
    {
        /// <summary>Raised when the mouse moves onto an item of a gallery's drop-down.</summary>
        public event EventHandler<GalleryToolItemEventArgs> GalleryToolActiveItemChange;

        internal void OnGalleryToolActiveItemChange(PopupGalleryTool tool, GalleryToolItem item) { GalleryToolActiveItemChange?.Invoke(this, new GalleryToolItemEventArgs(tool, item)); }

        /// <summary>A right click on a tool strip opens the toolbar list for the tool under the mouse.</summary>
        private void HookToolbarList(ToolStrip strip)
        {
            strip.MouseUp += (s, e) =>
            {
                if (e.Button != MouseButtons.Right) return;
                ShowToolbarList(strip, e.Location, strip.GetItemAt(e.Location)?.Tag as ToolBase);
            };
        }

        /// <summary>The element at a screen point: a gallery item of an open drop-down, else an element with no context.</summary>
        public UIElement UIElementFromPoint(Point screenPoint)
        {
            foreach (PopupGalleryTool gallery in Tools.OfType<PopupGalleryTool>())
                foreach (KeyValuePair<GalleryToolItem, ToolStripMenuItem> shown in gallery.shownItems)
                {
                    ToolStripMenuItem mi = shown.Value;
                    if (!mi.Visible || mi.Owner == null) continue;
                    Rectangle screen = mi.Owner.RectangleToScreen(mi.Bounds);
                    if (screen.Contains(screenPoint)) return new UIElement(null, screen, shown.Key);
                }
            return new UIElement(null, new Rectangle(screenPoint, new Size(1, 1)));
        }
    }
}

namespace Infragistics.Win
{
    public partial class UIElement
    {
        /// <summary>Whether the element is the given one (same place and context) or lies inside it.</summary>
        public bool IsDescendantOf(UIElement ancestor)
        {
            if (ancestor == null) return false;
            for (UIElement e = this; e != null; e = e.Parent)
            {
                if (e == ancestor) return true;
                object context = e.GetContext();
                if (context != null && e.Rect == ancestor.Rect && Equals(context, ancestor.GetContext())) return true;
            }
            return false;
        }
    }
}
