// Stands in for Infragistics.Win.UltraWinExplorerBar (Infragistics' explorer/navigation bar): groups
// as header buttons, the selected group's items (as link buttons) or its container control shown
// above them; ItemClick, GroupClick and the navigation pane's expanded state and context menu.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Infragistics.Shared;

namespace Infragistics.Win.UltraWinExplorerBar
{
    public enum UltraExplorerBarStyle { ExplorerBar, Listbar, OutlookNavigationPane, Toolbox, VisualStudio2005Toolbox }
    public enum UltraExplorerBarViewStyle { Default, Office2000, Office2003, Office2007, Office, XP, XPExplorerBar, VisualStudio2005 }
    public enum GroupStyle { Default, LargeImages, LargeImagesWithText, SmallImagesWithText, ControlContainer }
    public enum NavigationPaneExpandedState { NormallyExpanded, Collapsed, Expanded }

    [Flags]
    public enum ContextMenuItemType { None = 0, ShowMoreButtons = 1, ShowFewerButtons = 2, AddOrRemoveButtons = 8, NavigationPaneOptions = 16 }

    public class AppearancesHolder : SubObjectBase
    {
        private Appearance appearance, headerAppearance;
        public Appearance Appearance { get { return appearance ?? (appearance = new Appearance()); } set { appearance = value; } }
        public Appearance HeaderAppearance { get { return headerAppearance ?? (headerAppearance = new Appearance()); } set { headerAppearance = value; } }
    }

    public class GroupSettings : SubObjectBase
    {
        public GroupStyle Style { get; set; }
        public AppearancesHolder AppearancesSmall { get; } = new AppearancesHolder();
        public AppearancesHolder AppearancesLarge { get; } = new AppearancesHolder();
    }

    public class ItemSettings : SubObjectBase
    {
        public DefaultableBoolean Enabled { get; set; }
        public AppearancesHolder AppearancesSmall { get; } = new AppearancesHolder();
        public AppearancesHolder AppearancesLarge { get; } = new AppearancesHolder();
    }

    /// <summary>An item of a group; clicking it raises the bar's ItemClick.</summary>
    public class UltraExplorerBarItem : KeyedSubObjectBase
    {
        public UltraExplorerBarItem() { }
        public UltraExplorerBarItem(string key) : base(key) { }
        public string Text { get; set; }
        public ItemSettings Settings { get; } = new ItemSettings();
        public UltraExplorerBarGroup Group { get; internal set; }
        public bool Visible { get; set; } = true;
    }

    public class UltraExplorerBarItemsCollection : KeyedSubObjectsCollectionBase<UltraExplorerBarItem>
    {
        private readonly UltraExplorerBarGroup group;
        internal UltraExplorerBarItemsCollection(UltraExplorerBarGroup group) { this.group = group; }
        public UltraExplorerBarItem Add(string key, string text) { UltraExplorerBarItem item = new UltraExplorerBarItem(key) { Text = text }; Add(item); return item; }
        public int Add(UltraExplorerBarItem item) { item.Group = group; InternalAdd(item); group.ExplorerBar?.Rebuild(); return Count - 1; }
        public void AddRange(UltraExplorerBarItem[] items) { foreach (UltraExplorerBarItem i in items) { i.Group = group; InternalAdd(i); } group.ExplorerBar?.Rebuild(); }
        public void Remove(UltraExplorerBarItem item) { InternalRemove(item); group.ExplorerBar?.Rebuild(); }
        public void Clear() { InternalClear(); group.ExplorerBar?.Rebuild(); }
    }

    /// <summary>A group: a header and either its items or its container control.</summary>
    public class UltraExplorerBarGroup : KeyedSubObjectBase
    {
        private UltraExplorerBarItemsCollection items;
        private bool enabled = true, visible = true;
        private string text;
        public UltraExplorerBarGroup() { }
        public UltraExplorerBarGroup(string key) : base(key) { }

        public UltraExplorerBar ExplorerBar { get; internal set; }
        public UltraExplorerBarItemsCollection Items { get { return items ?? (items = new UltraExplorerBarItemsCollection(this)); } }
        public GroupSettings Settings { get; } = new GroupSettings();
        public UltraExplorerBarContainerControl Container { get; set; }
        public string Text { get { return text; } set { text = value; ExplorerBar?.Rebuild(); } }
        public bool Enabled { get { return enabled; } set { enabled = value; ExplorerBar?.Rebuild(); } }
        public bool Visible { get { return visible; } set { visible = value; ExplorerBar?.Rebuild(); } }
        public bool Selected { get { return ExplorerBar != null && ExplorerBar.SelectedGroup == this; } set { if (value && ExplorerBar != null) ExplorerBar.SelectedGroup = this; } }
        public int Index { get { return ExplorerBar == null ? -1 : ExplorerBar.Groups.IndexOf(this); } }
    }

    public class UltraExplorerBarGroupsCollection : KeyedSubObjectsCollectionBase<UltraExplorerBarGroup>
    {
        private readonly UltraExplorerBar bar;
        internal UltraExplorerBarGroupsCollection(UltraExplorerBar bar) { this.bar = bar; }
        public UltraExplorerBarGroup Add(string key, string text) { UltraExplorerBarGroup g = new UltraExplorerBarGroup(key) { Text = text }; Add(g); return g; }
        public int Add(UltraExplorerBarGroup group) { group.ExplorerBar = bar; InternalAdd(group); bar.Rebuild(); return Count - 1; }
        public void AddRange(UltraExplorerBarGroup[] groups) { foreach (UltraExplorerBarGroup g in groups) { g.ExplorerBar = bar; InternalAdd(g); } bar.Rebuild(); }
        public void Remove(UltraExplorerBarGroup group) { InternalRemove(group); bar.Rebuild(); }
        public void Clear() { InternalClear(); bar.Rebuild(); }
    }

    /// <summary>The panel that holds a control-container group's controls.</summary>
    [ToolboxItem(false)]
    public class UltraExplorerBarContainerControl : Panel { }

    public class ItemEventArgs : EventArgs
    {
        public ItemEventArgs(UltraExplorerBarItem item) { Item = item; }
        public UltraExplorerBarItem Item { get; }
    }

    public class GroupEventArgs : EventArgs
    {
        public GroupEventArgs(UltraExplorerBarGroup group) { Group = group; }
        public UltraExplorerBarGroup Group { get; }
    }

    /// <summary>The navigation pane's context menu being shown: the handler may change or replace it.</summary>
    public class CancelableNavigationContextMenuInitializingEventArgs : CancelEventArgs
    {
        private readonly UltraExplorerBar bar;
        private readonly Dictionary<MenuItem, ContextMenuItemType> types = new Dictionary<MenuItem, ContextMenuItemType>();
        internal CancelableNavigationContextMenuInitializingEventArgs(UltraExplorerBar bar) { this.bar = bar; NavigationContextMenu = ResetMenu(); }

        public ContextMenu NavigationContextMenu { get; set; }

        /// <summary>A new default menu: show more/fewer group buttons and the groups to show.</summary>
        public ContextMenu ResetMenu()
        {
            types.Clear();
            ContextMenu menu = new ContextMenu();
            MenuItem more = new MenuItem("Show &More Buttons", (s, e) => bar.NavigationMaxGroupHeaders = bar.NavigationMaxGroupHeaders + 1);
            MenuItem fewer = new MenuItem("Show &Fewer Buttons", (s, e) => bar.NavigationMaxGroupHeaders = Math.Max(0, bar.NavigationMaxGroupHeaders - 1));
            MenuItem addRemove = new MenuItem("&Add or Remove Buttons");
            foreach (UltraExplorerBarGroup group in bar.Groups)
            {
                UltraExplorerBarGroup g = group;
                addRemove.MenuItems.Add(new MenuItem(g.Text ?? g.Key, (s, e) => g.Visible = !g.Visible) { Checked = g.Visible });
            }
            types[more] = ContextMenuItemType.ShowMoreButtons;
            types[fewer] = ContextMenuItemType.ShowFewerButtons;
            types[addRemove] = ContextMenuItemType.AddOrRemoveButtons;
            // The menu built here has no Navigation Pane Options entry, although the flag for one
            // exists, unlike Infragistics, whose navigation pane menu includes that entry.
            menu.MenuItems.AddRange(new[] { more, fewer, addRemove });
            return menu;
        }

        public ContextMenuItemType GetMenuItemType(MenuItem item)
        {
            ContextMenuItemType type;
            return types.TryGetValue(item, out type) ? type : ContextMenuItemType.None;
        }
    }

    public delegate void ItemClickEventHandler(object sender, ItemEventArgs e);
    public delegate void GroupClickEventHandler(object sender, GroupEventArgs e);
    public delegate void CancelableNavigationContextMenuInitializingEventHandler(object sender, CancelableNavigationContextMenuInitializingEventArgs e);

    /// <summary>The explorer bar: the selected group's content above a button per group.</summary>
    public class UltraExplorerBar : Panel, ISupportInitialize
    {
        private readonly Panel content = new Panel { Dock = DockStyle.Fill };
        private readonly FlowLayoutPanel headers = new FlowLayoutPanel { Dock = DockStyle.Bottom, FlowDirection = FlowDirection.TopDown, WrapContents = false, AutoSize = true, AutoSizeMode = AutoSizeMode.GrowAndShrink };
        private UltraExplorerBarGroupsCollection groups;
        private UltraExplorerBarGroup selectedGroup;
        private NavigationPaneExpandedState expandedState;
        private int maxGroupHeaders = -1;
        private int expandedWidth;
        private int initializing;
        private readonly UIElement overflowArea = new UIElement(null);

        public UltraExplorerBar()
        {
            Controls.Add(content);
            Controls.Add(headers);
            headers.MouseUp += (s, e) => { if (e.Button == MouseButtons.Right) ShowNavigationMenu(e.Location); };
        }

        public event ItemClickEventHandler ItemClick;
        public event GroupClickEventHandler GroupClick;
        public event EventHandler NavigationPaneExpanded;
        public event EventHandler NavigationPaneCollapsed;
        public event CancelableNavigationContextMenuInitializingEventHandler NavigationContextMenuInitializing;

        public UltraExplorerBarGroupsCollection Groups { get { return groups ?? (groups = new UltraExplorerBarGroupsCollection(this)); } }
        /// <summary>
        /// This bar-level GroupSettings is never read in this stub, where only each group's own
        /// Settings count, unlike Infragistics, where it supplies default settings for all groups.
        /// </summary>
        public GroupSettings GroupSettings { get; } = new GroupSettings();
        /// <summary>
        /// Style and ViewStyle are only stored in this stub and never change the layout or drawing,
        /// unlike Infragistics, where they set the bar's overall look, such as an Outlook-style
        /// navigation pane versus an explorer bar.
        /// </summary>
        public UltraExplorerBarStyle Style { get; set; }
        public UltraExplorerBarViewStyle ViewStyle { get; set; }
        /// <summary>The element holding the overflow buttons (groups beyond NavigationMaxGroupHeaders).</summary>
        public UIElement NavigationOverflowButtonAreaUIElement { get { return overflowArea; } }

        /// <summary>How many group headers show as buttons (-1: all).</summary>
        public int NavigationMaxGroupHeaders
        {
            get { return maxGroupHeaders; }
            set { maxGroupHeaders = value; Rebuild(); }
        }

        public UltraExplorerBarGroup SelectedGroup
        {
            get { return selectedGroup; }
            set { selectedGroup = value; ShowContent(); }
        }

        /// <summary>Collapsing narrows the bar to its header buttons; expanding restores its width.</summary>
        public NavigationPaneExpandedState NavigationPaneExpandedState
        {
            get { return expandedState; }
            set
            {
                if (expandedState == value) return;
                expandedState = value;
                if (value == NavigationPaneExpandedState.Collapsed)
                {
                    expandedWidth = Width;
                    content.Visible = false;
                    Width = 32;
                    NavigationPaneCollapsed?.Invoke(this, EventArgs.Empty);
                }
                else
                {
                    content.Visible = true;
                    if (expandedWidth > 0) Width = expandedWidth;
                    NavigationPaneExpanded?.Invoke(this, EventArgs.Empty);
                }
            }
        }

        protected override void OnControlAdded(ControlEventArgs e)
        {
            base.OnControlAdded(e);
            // Container controls added to the bar live in its content area.
            if (e.Control is UltraExplorerBarContainerControl container) { Controls.Remove(container); container.Dock = DockStyle.Fill; container.Visible = false; content.Controls.Add(container); }
        }

        internal void Rebuild()
        {
            if (initializing > 0) return;
            headers.SuspendLayout();
            foreach (Control c in headers.Controls.Cast<Control>().ToArray()) c.Dispose();
            overflowArea.ChildElements.DisposeElements();
            List<UltraExplorerBarGroup> visible = Groups.Where(g => g.Visible).ToList();
            int shown = maxGroupHeaders < 0 ? visible.Count : Math.Min(maxGroupHeaders, visible.Count);
            for (int i = 0; i < visible.Count; i++)
            {
                UltraExplorerBarGroup group = visible[i];
                if (i >= shown) { new UIElement(overflowArea, Rectangle.Empty, group); continue; }
                Button header = new Button { Text = group.Text ?? group.Key, Enabled = group.Enabled, Width = Math.Max(60, Width - 6), Height = 28, TextAlign = ContentAlignment.MiddleLeft, FlatStyle = FlatStyle.Flat, ImageAlign = ContentAlignment.MiddleLeft, TextImageRelation = TextImageRelation.ImageBeforeText };
                if (group.Settings.AppearancesSmall.HeaderAppearance.Image is Image image) header.Image = image;
                header.Click += (s, e) => { SelectedGroup = group; GroupClick?.Invoke(this, new GroupEventArgs(group)); };
                header.MouseUp += (s, e) => { if (e.Button == MouseButtons.Right) ShowNavigationMenu(header.Location); };
                headers.Controls.Add(header);
            }
            headers.ResumeLayout();
            if (selectedGroup == null || !Groups.Contains(selectedGroup)) selectedGroup = visible.FirstOrDefault();
            ShowContent();
        }

        private void ShowContent()
        {
            foreach (Control c in content.Controls.Cast<Control>().ToArray())
                if (c is UltraExplorerBarContainerControl) c.Visible = false; else c.Dispose();
            UltraExplorerBarGroup group = selectedGroup;
            if (group == null) return;
            if (group.Container != null && (group.Settings.Style == GroupStyle.ControlContainer || group.Items.Count == 0))
            {
                if (group.Container.Parent != content) content.Controls.Add(group.Container);
                group.Container.Dock = DockStyle.Fill;
                group.Container.Visible = true;
                return;
            }
            FlowLayoutPanel list = new FlowLayoutPanel { Dock = DockStyle.Fill, FlowDirection = FlowDirection.TopDown, WrapContents = false, AutoScroll = true };
            foreach (UltraExplorerBarItem item in group.Items.Where(i => i.Visible))
            {
                UltraExplorerBarItem captured = item;
                Button link = new Button { Text = item.Text ?? item.Key, AutoSize = true, FlatStyle = FlatStyle.Flat, TextImageRelation = TextImageRelation.ImageBeforeText, Enabled = item.Settings.Enabled != DefaultableBoolean.False };
                link.FlatAppearance.BorderSize = 0;
                Image image = (item.Settings.AppearancesLarge.Appearance.Image ?? item.Settings.AppearancesSmall.Appearance.Image) as Image;
                if (image != null) link.Image = image;
                link.Click += (s, e) => ItemClick?.Invoke(this, new ItemEventArgs(captured));
                list.Controls.Add(link);
            }
            content.Controls.Add(list);
        }

        private void ShowNavigationMenu(Point location)
        {
            CancelableNavigationContextMenuInitializingEventArgs e = new CancelableNavigationContextMenuInitializingEventArgs(this);
            NavigationContextMenuInitializing?.Invoke(this, e);
            if (!e.Cancel && e.NavigationContextMenu != null) e.NavigationContextMenu.Show(headers, location);
        }

        public void BeginInit() { initializing++; }
        public void EndInit() { if (--initializing <= 0) { initializing = 0; Rebuild(); } }
    }
}
