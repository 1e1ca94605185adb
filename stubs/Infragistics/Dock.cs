// Stands in for Infragistics.Win.UltraWinDock (Infragistics' dock manager): the designer lays the
// docked controls out in WindowDockingArea/DockableWindow panels; the manager keeps the panes
// (captions, sizes, closed state) and shows or hides their windows.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Infragistics.Shared;
using Infragistics.Win.UltraWinTabs;

namespace Infragistics.Win.UltraWinDock
{
    public enum DockedLocation { Floating, DockedLeft, DockedRight, DockedTop, DockedBottom }
    public enum ChildPaneStyle { HorizontalSplit, VerticalSplit, TabGroup, SlidingGroup, Dynamic }
    public enum WindowStyle { Default, Standard, Flat, Office2000, OfficeXP, Office2003, VisualStudio2005, Office2007, WindowsVista, VisualStudio2008, AppStylist, BeaconApplication, Boxed, DockArea, DockablePaneWithTabs, EnhancedToolWindow, FormStyle, HwndHost, LayeredAndCaption, List, MDI, Office11OutlookBar, Office12, Office2003SoftBorders, Office2005, Office2007Dock, Office2007ToolWindow, Office2008, RoundAllCorners, SlideAndFadeWindowsXP, SlideInTab, SlidingTabs, SmartTab, Solid3D, SolidOpacity, SquareOS, StandardToolWindow, TabGroup, Tabbed, Tool, ToolWindow, UltraApplication, VS2005, VS2005PropertyPad, VS2005ToolWindow, VS2008Toolbox, VSNet, VerticalDocument, VisualStudio2005AutoHideWindowWithShadow, VisualStudio2005OptionsDialog, VisualStudio2005ToolWindowAlternate, VisualStudio2010, VisualStudio70, Window, Window2000 }
    public enum DockAreaLayoutStyle { Default, FillContainer, OffsetTabs, Auto, AutoSync, BeforeSibling, BestFit, CascadingTabGroups, Container, DeferredLayout, DisplayAreaOverlap, DockContainer, DomainSpecific, EqualSized, ExactArrangement, ExactPercentInTarget, ExpandToFillSpace, ExtendContainerSizeAtSides, ExtendTabGroupsToContainerEdges, Fill, FillDockAreas, Flow, GridBagLayout, Horizontal, MaxColumns, MergeNonOverlappingPanes, MultiplePanesSideBySide, OuterBorders, PanesEvenlyByDockArea, ResizeAllAreas, RowsShareWidth, SeparateAreas, SideBySide, SimpleLayout, Simplified, SingleBand, SingleDockAreaImmovableTabGroup, SingleMaximizePane, SinglePaneHeaders, SingleTabStack, SizeInWeight, SnapToAdjacentPanes, SplitAsWide, SplitBorders, SplitWithTabsEqual, StackedWithDocumentsOnBottom, TilePreviously, TopBottomAndMiddle, TraditionalDocking, UseGroupLocationHint, VS2005, VertSplitHTab, VisualStudio, WithRootLayoutManager, XPTaskBarLayout, TiledWindows }
    public enum DragWindowStyle { Default, Outline, OutlineWithIndicators, Full, LayeredWindow, LayeredWindowWithIndicators, Aero, AeroDockWindowAndPane, AlphaBlend, BackgroundTransparentNoCaption, BehindControl, Caption, Classic, Complex, GhostCaptionAndImage, GhostedWindowWithOutline, ImmediateDock, ImmediateDrag, LayeredAndCaption, LayeredSemiTransparent, LayeredShadowed, LiveDockAndSiblingPreviews, LiveFloatingWindow, LiveIndicators, LiveWindows, LiveWithoutAlphaBlendForm, MiniWindow, MinimumOpacity, OpaqueWhileDocked, PanesWithTransparency, SemiTransparent, SemiTransparentWindow, ShowPaneContents, Simple, SimpleTransparent, SimpleWindow, SingleWindow, SmallCaptionOnly, SmallCaptionWithImageAndText, SmoothRectangularDotted, SmoothRectangularOutline, SolidOpacity, SolidTransparent, SolidWindowNoOpacity, SplitWindow, SquareEdgesTransparent, StandardDisplay, TabbedPaneFull, ToolWindow, TranslucentBlend, TranslucentComplex, TranslucentDragWindow, TranslucentImage, TransparentFullContent, TransparentLayeredWindow, TransparentUI, TransparentWindow, TransparentWithoutOpacity, WindowOnly, WindowOutline, WindowPreview, WindowRegion, WindowsForm, WindowsFormsTransparent, WindowsVista, ImmediateDockIndicators }
    public enum CaptionStyle { Default, Normal, AllText, VisualStudio2005, Office2007, Auto, Automatic, BeforeButtons, CaptionAndPinButton, ClientArea, Dynamic, Dynamic_VisualStudio2005, ExplorerBar, ForegroundImages, GroupPane, HeaderAndCaption, Hidden, Hide, Horizontal, Large, LeftAligned, LeftAlignedText, Medium, Near, None, OfficeXP, Property, ShortSmooth, ShowActionButtons, ShowText, Show_Close_And_Pin_Buttons, Small, SmallHidden, SmallHorizontal, SmallText, SmallTextAndClose, SmallTitleBarWithResizableButtons, SmallWithoutButtons, SmartText, SmartWithText, Tabs, TextAlignLeft, ToolWindow, Top, VS2005, VS2005_Office2007, Vertical, VerticalSmart, VistaOutlook, VisualStudio, VisualStudio2008, WindowsXP, XP }
    public enum AnimationSpeed { StandardSpeed, VerySlow, Slow, Fast, VeryFast, Instant, Faster, Fastest, FiftyMilliseconds, Greased, Immediate, Lightning, Medium, Slowest, Speed10, StandardSpeedPlus10, StandardSpeedPlus5, Super, T200MilliSec, UltraFast, UltraFastAnimation, UltraFastSpeed, UltraSlow, UseVistaAnimationStyle, VeryFastAnimation }

    /// <summary>A dockable pane: a control pane or a group of panes.</summary>
    public abstract class DockablePaneBase : KeyedSubObjectBase, ITabItem
    {
        private string text;
        protected DockablePaneBase() { }
        protected DockablePaneBase(Guid id, Guid parentId, int parentIndex, Guid floatingParentId, int floatingIndex)
        {
            Id = id; ParentId = parentId; ParentIndex = parentIndex; FloatingParentId = floatingParentId; FloatingIndex = floatingIndex;
        }

        public Guid Id { get; }
        internal Guid ParentId { get; }
        internal int ParentIndex { get; }
        internal Guid FloatingParentId { get; }
        internal int FloatingIndex { get; }
        public UltraDockManager Manager { get; internal set; }
        public DockableGroupPane Parent { get; internal set; }
        public string Text { get { return text; } set { text = value; NotifyPropChange("Text"); } }
        public string TextTab { get; set; }
        public string ToolTipCaption { get; set; }
        public string ToolTipTab { get; set; }
        public Size Size { get; set; }
        public Size FlyoutSize { get; set; }
        public Size UnfilledSize { get; set; }
        public Point FloatingLocation { get; set; }

        /// <summary>The dock area the pane is in.</summary>
        public DockAreaPane DockAreaPane
        {
            get
            {
                for (DockablePaneBase p = this; p != null; p = p.Parent) if (p is DockAreaPane area) return area;
                return null;
            }
        }

        public DockAreaPane ParentDocked { get { DockAreaPane area = DockAreaPane; return area != null && area.DockedLocation != DockedLocation.Floating ? area : null; } }
        public DockAreaPane ParentFloating { get { DockAreaPane area = DockAreaPane; return area != null && area.DockedLocation == DockedLocation.Floating ? area : null; } }
        public abstract bool Closed { get; set; }
        public bool IsVisible { get { return !Closed; } }
        public void Close() { Closed = true; }
        public void Show() { Closed = false; }
        string ITabItem.TabText { get { return TextTab ?? Text; } }
    }

    public class DockablePanesCollection : KeyedSubObjectsCollectionBase<DockablePaneBase>
    {
        private readonly DockableGroupPane owner;
        internal DockablePanesCollection(DockableGroupPane owner) { this.owner = owner; }
        public void Add(DockablePaneBase pane) { pane.Parent = owner; pane.Manager = owner.Manager; InternalAdd(pane); owner.Manager?.Register(pane); }
        public void AddRange(DockablePaneBase[] panes) { foreach (DockablePaneBase p in panes) Add(p); }
        public void Remove(DockablePaneBase pane) { InternalRemove(pane); }
        public DockablePaneBase this[Guid id] { get { return items.FirstOrDefault(p => p.Id == id); } }
    }

    /// <summary>A pane that holds one control, shown in a DockableWindow.</summary>
    public class DockableControlPane : DockablePaneBase
    {
        private bool closed;
        private Control control;
        public DockableControlPane() { }
        public DockableControlPane(string key, string text, Control control) { Key = key; Text = text; Control = control; }
        public DockableControlPane(Guid id, Guid parentId, int parentIndex, Guid floatingParentId, int floatingIndex) : base(id, parentId, parentIndex, floatingParentId, floatingIndex) { }

        public Control Control { get { return control; } set { control = value; Manager?.Register(this); } }
        public Rectangle OriginalControlBounds { get; set; }
        public bool Pinned { get; set; } = true;

        /// <summary>The window that shows the pane's control (its parent DockableWindow).</summary>
        public DockableWindow DockableWindow { get { return control?.Parent as DockableWindow; } }

        public override bool Closed
        {
            get { return closed; }
            set
            {
                if (closed == value) return;
                closed = value;
                Control host = (Control)DockableWindow ?? control;
                if (host != null) host.Visible = !value;
                if (value) Manager?.OnPaneHidden(this);
            }
        }

        public void Activate()
        {
            if (Closed) Closed = false;
            control?.Focus();
            if (Manager != null) Manager.ActivePane = this;
        }
    }

    /// <summary>A group of panes laid out side by side or as tabs.</summary>
    public class DockableGroupPane : DockablePaneBase
    {
        private DockablePanesCollection panes;
        // The tabs of a tab group: which pane is selected and which shows first.
        private TabManager tabInfo;

        public DockableGroupPane() { }
        public DockableGroupPane(Guid id, Guid parentId, int parentIndex, Guid floatingParentId, int floatingIndex) : base(id, parentId, parentIndex, floatingParentId, floatingIndex) { }

        public DockablePanesCollection Panes { get { return panes ?? (panes = new DockablePanesCollection(this)); } }
        public ChildPaneStyle ChildPaneStyle { get; set; }

        public int SelectedTabIndex
        {
            get { return tabInfo == null ? 0 : Math.Max(0, Panes.IndexOf((DockablePaneBase)tabInfo.SelectedTab)); }
            set
            {
                if (tabInfo == null) tabInfo = new TabManager();
                tabInfo.SelectedTab = value >= 0 && value < Panes.Count ? Panes[value] : null;
                if (tabInfo.FirstDisplayedTab == null && Panes.Count > 0) tabInfo.FirstDisplayedTab = Panes[0];
            }
        }

        public override bool Closed
        {
            get { return Panes.All(p => p.Closed); }
            set { foreach (DockablePaneBase p in Panes) p.Closed = value; }
        }
    }

    /// <summary>A dock area: the outermost group, docked at a side of the host or floating.</summary>
    public class DockAreaPane : DockableGroupPane
    {
        public DockAreaPane() { }
        public DockAreaPane(DockedLocation dockedLocation) { DockedLocation = dockedLocation; }
        public DockAreaPane(DockedLocation dockedLocation, Guid id) : base(id, Guid.Empty, -1, Guid.Empty, -1) { DockedLocation = dockedLocation; }
        public DockedLocation DockedLocation { get; set; }
        public Guid DockedBefore { get; set; }
    }

    public class DockAreasCollection : KeyedSubObjectsCollectionBase<DockAreaPane>
    {
        private readonly UltraDockManager manager;
        internal DockAreasCollection(UltraDockManager manager) { this.manager = manager; }
        public void Add(DockAreaPane area) { area.Manager = manager; InternalAdd(area); manager.Register(area); }
        public void AddRange(DockAreaPane[] areas) { foreach (DockAreaPane a in areas) Add(a); }
        public void Remove(DockAreaPane area) { InternalRemove(area); }
    }

    /// <summary>The control panes of a manager, by index, key or control.</summary>
    public class DockableControlPanesCollection : IEnumerable<DockableControlPane>, IEnumerable
    {
        private readonly UltraDockManager manager;
        internal DockableControlPanesCollection(UltraDockManager manager) { this.manager = manager; }
        private List<DockableControlPane> Items { get { return manager.AllPanes.OfType<DockableControlPane>().ToList(); } }
        public int Count { get { return Items.Count; } }
        public DockableControlPane this[int index] { get { return Items[index]; } }
        public DockableControlPane this[string key] { get { return Items.First(p => string.Equals(p.Key, key, StringComparison.OrdinalIgnoreCase)); } }
        public DockableControlPane this[Control control] { get { return Items.First(p => p.Control == control); } }
        public bool Contains(Control control) { return Items.Any(p => p.Control == control); }
        public bool Contains(string key) { return Items.Any(p => string.Equals(p.Key, key, StringComparison.OrdinalIgnoreCase)); }
        public DockableControlPaneEnumerator GetEnumerator() { return new DockableControlPaneEnumerator(Items); }
        IEnumerator<DockableControlPane> IEnumerable<DockableControlPane>.GetEnumerator() { return GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }

    /// <summary>Walks the control panes of a manager as they were when it was made.</summary>
    public class DockableControlPaneEnumerator : IEnumerator<DockableControlPane>
    {
        private readonly List<DockableControlPane> panes;
        private int position = -1;
        internal DockableControlPaneEnumerator(List<DockableControlPane> panes) { this.panes = panes; }
        public DockableControlPane Current { get { return panes[position]; } }
        object IEnumerator.Current { get { return Current; } }
        public bool MoveNext() { return ++position < panes.Count; }
        public void Reset() { position = -1; }
        public void Dispose() { }
    }

    public class PaneHiddenEventArgs : EventArgs
    {
        public PaneHiddenEventArgs(DockableControlPane pane) { Pane = pane; }
        public DockableControlPane Pane { get; }
    }

    public delegate void PaneHiddenEventHandler(object sender, PaneHiddenEventArgs e);

    /// <summary>Keeps the dock areas and panes of a host form.</summary>
    public partial class UltraDockManager : Component, ISupportInitialize
    {
        // Every registered pane, by its id.
        private readonly HybridDictionary panesCollection = new HybridDictionary();
        private DockAreasCollection dockAreas;
        private DockableControlPanesCollection controlPanes;

        public UltraDockManager() { }
        public UltraDockManager(IContainer container) { container?.Add(this); }

        public event PaneHiddenEventHandler PaneHidden;

        public DockAreasCollection DockAreas { get { return dockAreas ?? (dockAreas = new DockAreasCollection(this)); } }
        public DockableControlPanesCollection ControlPanes { get { return controlPanes ?? (controlPanes = new DockableControlPanesCollection(this)); } }
        public Control HostControl { get; set; }
        public AnimationSpeed AnimationSpeed { get; set; }
        public CaptionStyle CaptionStyle { get; set; }
        public bool CompressUnpinnedTabs { get; set; }
        public DragWindowStyle DragWindowStyle { get; set; }
        public DockAreaLayoutStyle LayoutStyle { get; set; }
        public TabStyle UnpinnedTabStyle { get; set; }
        public WindowStyle WindowStyle { get; set; }
        public bool ShowCloseButton { get; set; } = true;
        public bool ShowMaximizeButton { get; set; }
        public bool ShowPinButton { get; set; } = true;
        public DockableControlPane ActivePane { get; internal set; }

        internal IEnumerable<DockablePaneBase> AllPanes { get { return panesCollection.Values.Cast<DockablePaneBase>(); } }

        internal void Register(DockablePaneBase pane)
        {
            pane.Manager = this;
            object key = pane.Id == Guid.Empty ? (object)pane : pane.Id;
            panesCollection[key] = pane;
            if (pane is DockableGroupPane group) foreach (DockablePaneBase child in group.Panes) Register(child);
        }

        internal void OnPaneHidden(DockableControlPane pane)
        {
            if (ActivePane == pane) ActivePane = null;
            PaneHidden?.Invoke(this, new PaneHiddenEventArgs(pane));
        }

        /// <summary>The pane that holds a control, or null.</summary>
        public DockableControlPane PaneFromControl(Control control)
        {
            return AllPanes.OfType<DockableControlPane>().FirstOrDefault(p => p.Control == control);
        }

        /// <summary>
        /// Both methods are empty in this stub, so calls between BeginInit and EndInit take effect
        /// at once and EndInit does no deferred setup; the real UltraDockManager uses this pair to
        /// hold off work on its panes until the designer has finished setting them up.
        /// </summary>
        public void BeginInit() { }
        public void EndInit() { }
    }

    /// <summary>The host-side panel of a dock area (designer-placed); holds the DockableWindows of its panes.</summary>
    [ToolboxItem(false)]
    public class WindowDockingArea : ManagedContainerControlBase
    {
        // The element of the area; its children are the elements of the panes shown in it.
        private UIElement controlElement;
        public new UltraDockManager Owner { get { return base.Owner as UltraDockManager; } set { base.Owner = value; } }

        protected override void OnLayout(LayoutEventArgs levent)
        {
            base.OnLayout(levent);
            controlElement?.Dispose();
            controlElement = new UIElement(null, ClientRectangle) { Control = this };
            foreach (Control child in Controls)
            {
                DockableWindow window = child as DockableWindow;
                if (window?.Pane != null) new PaneUIElement(controlElement, window.Bounds, window.Pane);
            }
        }
    }

    /// <summary>The window (designer-placed) that shows one pane's control.</summary>
    [ToolboxItem(false)]
    public class DockableWindow : ManagedContainerControlBase
    {
        // The element of the window; holds the element of its pane.
        private DockableWindowUIElement controlElement;
        public new UltraDockManager Owner { get { return base.Owner as UltraDockManager; } set { base.Owner = value; } }

        /// <summary>The pane whose control this window holds.</summary>
        public DockableControlPane Pane
        {
            get { return Owner == null ? null : Controls.Cast<Control>().Select(c => Owner.PaneFromControl(c)).FirstOrDefault(p => p != null); }
        }

        protected override void OnLayout(LayoutEventArgs levent)
        {
            base.OnLayout(levent);
            DockableControlPane pane = Pane;
            controlElement = pane == null ? null : new DockableWindowUIElement(this, pane);
        }
    }

    /// <summary>The strip (designer-placed) where unpinned panes show as tabs.</summary>
    [ToolboxItem(false)]
    public class UnpinnedTabArea : ManagedContainerControlBase
    {
        public new UltraDockManager Owner { get { return base.Owner as UltraDockManager; } set { base.Owner = value; } }
    }

    /// <summary>The flyout (designer-placed) that shows an unpinned pane.</summary>
    [ToolboxItem(false)]
    public class AutoHideControl : ManagedContainerControlBase
    {
        public AutoHideControl() { Visible = false; }
        public new UltraDockManager Owner { get { return base.Owner as UltraDockManager; } set { base.Owner = value; } }
    }

    /// <summary>The element of a pane.</summary>
    public class PaneUIElement : UIElement
    {
        public PaneUIElement(UIElement parent, Rectangle rect, DockablePaneBase pane) : base(parent, rect, pane) { }
        public DockablePaneBase Pane { get { return GetContext(typeof(DockablePaneBase)) as DockablePaneBase; } }
    }

    /// <summary>The element of a DockableWindow; holds its pane's element.</summary>
    public class DockableWindowUIElement : UIElement
    {
        private readonly PaneUIElement paneElement;
        public DockableWindowUIElement(DockableWindow window, DockableControlPane pane) : base(null, window.ClientRectangle)
        {
            Control = window;
            paneElement = new PaneUIElement(this, window.ClientRectangle, pane);
        }
    }
}
