// Stands in for Infragistics.Win.UltraWinTabs and .UltraWinTabControl (Infragistics' tab control):
// UltraTabControl over TabControl, its tabs and pages.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Infragistics.Shared;

namespace Infragistics.Win.UltraWinTabs
{
    public enum TabStyle { Default, Flat, Office2003, Office2007Ribbon, Office2007SuperTab, PropertyPage, PropertyPage2003, PropertyPageFlat, StateButtons, VisualStudio, VisualStudio2005, WindowsVista, Wizard, Excel, ScenicRibbon, Office2010Ribbon, Button, ButtonAndVisualStudio, ButtonSquare, Dockable, ExcelDefault, ExcelDocument, ExcelProduction, HotTrackItemWithBorder, HotTrackRectangularBlue, IDE, IE7, IE8Tab, JustCheckedActive, MicrosoftOffice2003Publisher, Office2003OneNote, Office2007, Office2007ButtonSelectorTab, Office2007RibbonQuickAccessToolbar, Outlook, ScrollTabs, SlantedBack, SquareSolidWithEmbossedText, SquareTab, SquareWithFullFocusRect, System, SystemWithSelectedEffect, TabsOnLeft, UltraFlat, UltraFlatButton, VS2005, VS2008, VS2008Wide, VisualStudio2005Alternative, VisualStudio2005File, VisualStudio2005ToolWindow, WindowsXPExplorerBar }
    public enum TabOrientation { Default, TopLeft, TopRight, BottomLeft, BottomRight, LeftTop, LeftBottom, RightTop, RightBottom }
    public enum TextOrientation { Default, Horizontal, Vertical, VerticalFacingLeft }
    public enum TabCloseButtonLocation { Default, None, HeaderArea, Tab }

    /// <summary>An item shown as a tab.</summary>
    public interface ITabItem
    {
        string TabText { get; }
    }

    /// <summary>Keeps which tab item is selected and which is shown first.</summary>
    public class TabManager
    {
        private ITabItem selectedTabItem;
        private ITabItem firstDisplayedTabItem;
        public ITabItem SelectedTab { get { return selectedTabItem; } set { selectedTabItem = value; } }
        public ITabItem FirstDisplayedTab { get { return firstDisplayedTabItem; } set { firstDisplayedTabItem = value; } }
    }
}

namespace Infragistics.Win.UltraWinTabControl
{
    using Infragistics.Win.UltraWinTabs;

    public enum ViewStyle { Default, Standard, Office2003, Office2007, VisualStudio2005, Office2010 }
    public enum UltraTabControlStyle { Default, Flat, Office2003, Office2007Ribbon, PropertyPage, PropertyPage2003, PropertyPageFlat, StateButtons, VisualStudio, VisualStudio2005, Wizard, Excel, WindowsVista, Office2010Backstage }

    /// <summary>The page that holds the controls of one tab, over TabPage.</summary>
    [ToolboxItem(false)]
    public class UltraTabPageControl : TabPage
    {
        public UltraTab Tab { get; internal set; }
    }

    /// <summary>The page whose controls every tab shows.</summary>
    [ToolboxItem(false)]
    public class UltraTabSharedControlsPage : Panel
    {
        public UltraTabSharedControlsPage() { Visible = false; }
    }

    /// <summary>A tab of the tab control; its page is a TabPage of the hosted TabControl.</summary>
    public class UltraTab : KeyedSubObjectBase, ITabItem
    {
        private UltraTabPageControl tabPage;
        private string text;
        private bool visible = true;
        private Appearance appearance;

        public UltraTab() { }
        public UltraTab(string key, string text) : base(key) { this.text = text; }

        public UltraTabControl TabControl { get; internal set; }
        public int Index { get { return TabControl == null ? -1 : TabControl.Tabs.IndexOf(this); } }
        public UltraTabPageControl TabPage
        {
            get { return tabPage; }
            set { tabPage = value; if (value != null) { value.Tab = this; value.Text = text; } TabControl?.SyncPages(); }
        }
        public string Text { get { return text; } set { text = value; if (tabPage != null) tabPage.Text = value; } }
        string ITabItem.TabText { get { return text; } }
        /// <summary>
        /// A text set while the tab has no page is dropped in this stub, and TabControl shows a
        /// page's tool tip only while ShowToolTips is True (False by default), unlike Infragistics,
        /// which shows the tab's tool tip text.
        /// </summary>
        public string ToolTipText { get { return tabPage?.ToolTipText; } set { if (tabPage != null) tabPage.ToolTipText = value; } }
        /// <summary>
        /// Never applied to the tab header in this stub, so its colours and font have no effect,
        /// unlike Infragistics, which draws the tab with it.
        /// </summary>
        public Appearance Appearance { get { return appearance ?? (appearance = new Appearance()); } set { appearance = value; } }
        /// <summary>
        /// A disabled tab looks like an enabled one in this stub, where only selecting it is
        /// refused (in the Selecting handler), unlike Infragistics, which also draws it disabled.
        /// </summary>
        public bool Enabled { get; set; } = true;

        public bool Visible
        {
            get { return visible; }
            set { visible = value; TabControl?.SyncPages(); }
        }

        public bool Selected
        {
            get { return TabControl != null && TabControl.SelectedTab == this; }
            set { if (value && TabControl != null) TabControl.SelectedTab = this; }
        }

        public bool Active { get { return Selected; } set { Selected = value; } }
    }

    public class UltraTabsCollection : KeyedSubObjectsCollectionBase<UltraTab>
    {
        private readonly UltraTabControl owner;
        internal UltraTabsCollection(UltraTabControl owner) { this.owner = owner; }
        public UltraTab Add(string key, string text)
        {
            UltraTab tab = new UltraTab(key, text);
            Add(tab);
            if (tab.TabPage == null) tab.TabPage = new UltraTabPageControl();
            return tab;
        }
        public UltraTab Add(string key) { return Add(key, key); }
        public int Add(UltraTab tab) { tab.TabControl = owner; InternalAdd(tab); owner.SyncPages(); return Count - 1; }
        public void AddRange(UltraTab[] tabs) { foreach (UltraTab t in tabs) { t.TabControl = owner; InternalAdd(t); } owner.SyncPages(); }
        public void Remove(UltraTab tab) { InternalRemove(tab); owner.SyncPages(); }
        public void Clear() { InternalClear(); owner.SyncPages(); }
    }

    public class SelectedTabChangedEventArgs : EventArgs
    {
        public SelectedTabChangedEventArgs(UltraTab previousSelectedTab, UltraTab tab) { PreviousSelectedTab = previousSelectedTab; Tab = tab; }
        public UltraTab PreviousSelectedTab { get; }
        public UltraTab Tab { get; }
    }

    public class SelectedTabChangingEventArgs : CancelEventArgs
    {
        public SelectedTabChangingEventArgs(UltraTab tab) { Tab = tab; }
        public UltraTab Tab { get; }
    }

    public class ActiveTabChangedEventArgs : EventArgs
    {
        public ActiveTabChangedEventArgs(UltraTab previousActiveTab, UltraTab tab) { PreviousActiveTab = previousActiveTab; Tab = tab; }
        public UltraTab PreviousActiveTab { get; }
        public UltraTab Tab { get; }
    }

    public class ActiveTabChangingEventArgs : CancelEventArgs
    {
        public ActiveTabChangingEventArgs(UltraTab tab) { Tab = tab; }
        public UltraTab Tab { get; }
    }

    public delegate void SelectedTabChangedEventHandler(object sender, SelectedTabChangedEventArgs e);
    public delegate void SelectedTabChangingEventHandler(object sender, SelectedTabChangingEventArgs e);
    public delegate void ActiveTabChangedEventHandler(object sender, ActiveTabChangedEventArgs e);
    public delegate void ActiveTabChangingEventHandler(object sender, ActiveTabChangingEventArgs e);

    /// <summary>The tab control over TabControl; the designer adds its pages, tabs and shared page.</summary>
    public partial class UltraTabControl : TabControl, ISupportInitialize
    {
        private UltraTabsCollection tabs;
        private UltraTab lastSelected;
        private bool syncing;
        private Control[] sharedControls;
        private Appearance appearance;

        public UltraTabControl()
        {
            Selecting += (s, e) =>
            {
                if (syncing) return;
                UltraTab tab = (e.TabPage as UltraTabPageControl)?.Tab;
                if (tab == null) return;
                if (!tab.Enabled) { e.Cancel = true; return; }
                SelectedTabChangingEventArgs a = new SelectedTabChangingEventArgs(tab);
                SelectedTabChanging?.Invoke(this, a);
                ActiveTabChangingEventArgs b = new ActiveTabChangingEventArgs(tab);
                if (!a.Cancel) ActiveTabChanging?.Invoke(this, b);
                e.Cancel = a.Cancel || b.Cancel;
            };
        }

        public event SelectedTabChangedEventHandler SelectedTabChanged;
        public event SelectedTabChangingEventHandler SelectedTabChanging;
        public event ActiveTabChangedEventHandler ActiveTabChanged;
        public event ActiveTabChangingEventHandler ActiveTabChanging;

        public UltraTabsCollection Tabs { get { return tabs ?? (tabs = new UltraTabsCollection(this)); } }
        public UltraTabSharedControlsPage SharedControlsPage { get; set; }
        public Control.ControlCollection SharedControls { get { return SharedControlsPage?.Controls; } }
        /// <summary>
        /// Style, UltraTabControlStyle and ViewStyle are kept but never read in this stub, so the
        /// tabs look as TabControl draws them, unlike Infragistics, which draws them in the chosen
        /// style.
        /// </summary>
        public TabStyle Style { get; set; }
        public UltraTabControlStyle UltraTabControlStyle { get; set; }
        public ViewStyle ViewStyle { get; set; }
        /// <summary>
        /// Kept but never read in this stub: the tabs stay where TabControl's Alignment puts them
        /// (on top by default), unlike Infragistics, which places them by this setting.
        /// </summary>
        public TabOrientation TabOrientation { get; set; }
        /// <summary>
        /// No close buttons show in this stub whatever the location, unlike Infragistics, which
        /// shows them where this names.
        /// </summary>
        public TabCloseButtonLocation CloseButtonLocation { get; set; }
        public Appearance Appearance { get { return appearance ?? (appearance = new Appearance()); } set { appearance = value; } }
        public bool UseAppStyling { get; set; } = true;
        /// <summary>
        /// No tab list button shows in this stub, unlike Infragistics, which shows one listing the
        /// tabs when this is True.
        /// </summary>
        public bool ShowTabListButton { get; set; }

        /// <summary>The selected tab; setting it shows its page.</summary>
        public new UltraTab SelectedTab
        {
            get { return (base.SelectedTab as UltraTabPageControl)?.Tab; }
            set { if (value?.TabPage != null && TabPages.Contains(value.TabPage)) base.SelectedTab = value.TabPage; }
        }

        public UltraTab ActiveTab { get { return SelectedTab; } set { SelectedTab = value; } }

        /// <summary>Shows the pages of the visible tabs in tab order.</summary>
        internal void SyncPages()
        {
            if (tabs == null) return;
            syncing = true;
            try
            {
                UltraTab selected = SelectedTab;
                foreach (UltraTab tab in tabs)
                {
                    UltraTabPageControl page = tab.TabPage;
                    if (page == null) continue;
                    page.Tab = tab;
                    page.Text = tab.Text;
                    bool shown = TabPages.Contains(page);
                    if (tab.Visible && !shown) TabPages.Add(page);
                    else if (!tab.Visible && shown) TabPages.Remove(page);
                }
                List<UltraTabPageControl> order = tabs.Where(t => t.Visible && t.TabPage != null).Select(t => t.TabPage).ToList();
                for (int i = 0; i < order.Count; i++)
                    if (TabPages.IndexOf(order[i]) != i) { TabPages.Remove(order[i]); TabPages.Insert(i, order[i]); }
                if (selected != null && selected.Visible) SelectedTab = selected;
            }
            finally { syncing = false; }
        }

        /// <summary>TabControl takes only TabPages: the designer's shared controls page is kept as SharedControlsPage.</summary>
        protected override Control.ControlCollection CreateControlsInstance() { return new TabControls(this); }

        private class TabControls : TabControl.ControlCollection
        {
            private readonly UltraTabControl owner;
            public TabControls(UltraTabControl owner) : base(owner) { this.owner = owner; }
            public override void Add(Control value)
            {
                if (value is UltraTabSharedControlsPage shared) owner.SharedControlsPage = shared;
                else base.Add(value);
            }
        }

        /// <summary>Moves the shared page's controls onto the shown tab's page (from the page that showed them before).</summary>
        private void ShowSharedControls(UltraTab tab)
        {
            if (SharedControlsPage == null || tab?.TabPage == null) return;
            if (sharedControls == null) sharedControls = SharedControlsPage.Controls.Cast<Control>().ToArray();
            foreach (Control c in sharedControls) tab.TabPage.Controls.Add(c);
        }

        protected override void OnSelectedIndexChanged(EventArgs e)
        {
            base.OnSelectedIndexChanged(e);
            if (syncing) return;
            UltraTab tab = SelectedTab;
            if (tab == lastSelected) return;
            UltraTab previous = lastSelected;
            lastSelected = tab;
            ShowSharedControls(tab);
            SelectedTabChanged?.Invoke(this, new SelectedTabChangedEventArgs(previous, tab));
            ActiveTabChanged?.Invoke(this, new ActiveTabChangedEventArgs(previous, tab));
        }

        public void BeginInit() { }
        public void EndInit()
        {
            SyncPages();
            lastSelected = SelectedTab;
            ShowSharedControls(lastSelected);
        }
    }
}
