// Stands in for Infragistics.Win.UltraWinToolbars (Infragistics' toolbars manager and ribbon)
// over ToolStrip: the ribbon shows as a tab strip of tool strips (one group after another), each
// toolbar as a ToolStrip in its dock area; clicking a tool raises ToolClick with the tool.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Infragistics.Shared;

namespace Infragistics.Win.UltraWinToolbars
{
    public enum DockedPosition { Top, Bottom, Left, Right, Floating }
    public enum RibbonToolSize { Default, Normal, Large, ImageOnly }
    public enum DropDownArrowStyle { Default, None, Standard, Segmented, SegmentedStateButton }
    public enum ToolDisplayStyle { Default, DefaultForToolType, ImageOnlyOnToolbars, ImageAndText, TextOnlyAlways, TextOnlyInMenus }
    public enum ToolbarStyle { Default, Office2000, OfficeXP, Office2003, Office2007, VisualStudio2005, WindowsVista, Office2010, Office }

    /// <summary>Appearance of a tool in one size.</summary>
    public class ToolAppearances : SubObjectBase
    {
        private Appearance appearance;
        public Appearance Appearance { get { return appearance ?? (appearance = new Appearance()); } set { appearance = value; } }
        public Size ImageAreaSize { get; set; }
        public TextPlacement TextPlacement { get; set; }
    }


    /// <summary>A captioned group of a gallery's items, shown under its caption in the gallery's drop-down.</summary>
    public class GalleryToolItemGroup : KeyedSubObjectBase
    {
        internal GalleryToolItemGroup(string key, PopupGalleryTool gallery) : base(key) { Items = new GalleryToolItemGroupItemsCollection(gallery); }
        public string Text { get; set; }
        public GalleryToolItemGroupItemsCollection Items { get; }
    }

    public class GalleryToolItemGroupsCollection : KeyedSubObjectsCollectionBase<GalleryToolItemGroup>
    {
        private readonly PopupGalleryTool gallery;
        internal GalleryToolItemGroupsCollection(PopupGalleryTool gallery) { this.gallery = gallery; }
        public GalleryToolItemGroup Add(string key) { GalleryToolItemGroup group = new GalleryToolItemGroup(key, gallery) { Text = key }; InternalAdd(group); return group; }
    }

    /// <summary>The gallery items in a group, added by the key they have in the gallery's Items.</summary>
    public class GalleryToolItemGroupItemsCollection : KeyedSubObjectsCollectionBase<GalleryToolItem>
    {
        private readonly PopupGalleryTool gallery;
        internal GalleryToolItemGroupItemsCollection(PopupGalleryTool gallery) { this.gallery = gallery; }
        public GalleryToolItem Add(string key) { GalleryToolItem item = gallery.Items[key]; items.Add(item); return item; }
        public void AddRange(string[] keys) { foreach (string key in keys) Add(key); }
    }

    /// <summary>Settings shared by every instance of a tool (by key).</summary>
    public class SharedProps : SubObjectBase
    {
        internal event EventHandler Changed;
        private string caption, toolTipText, descriptionOnMenu;
        private bool enabled = true, visible = true;
        private Shortcut shortcut;
        private ToolAppearances small, large;
        private void Raise() { Changed?.Invoke(this, EventArgs.Empty); }
        public string Caption { get { return caption; } set { caption = value; Raise(); } }
        public string ToolTipText { get { return toolTipText; } set { toolTipText = value; Raise(); } }
        /// <summary>A description shown for the tool; the tool tip when it has none of its own.</summary>
        public string DescriptionOnMenu { get { return descriptionOnMenu; } set { descriptionOnMenu = value; Raise(); } }
        public bool Enabled { get { return enabled; } set { enabled = value; Raise(); } }
        public bool Visible { get { return visible; } set { visible = value; Raise(); } }
        /// <summary>
        /// Only a tool shown as a menu item gets these keys in this stub (as its ShortcutKeys), and
        /// menu items of a popup menu exist only once it has opened, so the keys do nothing for a
        /// tool shown only as a toolbar or ribbon button, unlike Infragistics, which handles the
        /// shortcut for such a tool too.
        /// </summary>
        public Shortcut Shortcut { get { return shortcut; } set { shortcut = value; Raise(); } }
        public ToolDisplayStyle DisplayStyle { get; set; }
        public string Category { get; set; }
        public string CustomizerCaption { get; set; }
        public ToolAppearances AppearancesSmall { get { return small ?? (small = new ToolAppearances()); } }
        public ToolAppearances AppearancesLarge { get { return large ?? (large = new ToolAppearances()); } }
        internal Image SmallImage { get { return ImageOf(small) ?? ImageOf(large); } }
        /// <summary>
        /// Only an Image object counts here: an Appearance.Image given as an index or key into the
        /// manager's ImageListSmall gives no image in this stub, unlike Infragistics, which looks
        /// it up in that image list.
        /// </summary>
        private static Image ImageOf(ToolAppearances a) { return a?.Appearance.Image as Image; }
    }

    /// <summary>Settings of one instance of a tool.</summary>
    public class InstanceProps : SubObjectBase
    {
        public bool IsFirstInGroup { get; set; }
        /// <summary>
        /// PreferredSizeOnRibbon, MinimumSizeOnRibbon and MaximumSizeOnRibbon are kept but never
        /// read in this stub: every ribbon tool shows at one size, with images scaled to 24 by 24,
        /// unlike Infragistics, which shows a Large tool big with its caption under the image.
        /// </summary>
        public RibbonToolSize PreferredSizeOnRibbon { get; set; }
        public RibbonToolSize MinimumSizeOnRibbon { get; set; }
        public RibbonToolSize MaximumSizeOnRibbon { get; set; }
        public string Caption { get; set; }
        public bool Visible { get; set; } = true;
        /// <summary>How this instance shows; Default uses the shared setting.</summary>
        public ToolDisplayStyle DisplayStyle { get; set; }
        private ToolAppearances small;
        /// <summary>This instance's small image; the shared one when it has none.</summary>
        public ToolAppearances AppearancesSmall { get { return small ?? (small = new ToolAppearances()); } }
        internal Image SmallImage { get { return small?.Appearance.Image as Image; } }
    }

    public class ToolClickEventArgs : ToolEventArgs
    {
        public ToolClickEventArgs(ToolBase tool, object listToolItem) : base(tool) { ListToolItem = listToolItem; }
        public object ListToolItem { get; }
    }

    public class ToolEventArgs : EventArgs
    {
        public ToolEventArgs(ToolBase tool) { Tool = tool; }
        public ToolBase Tool { get; }
    }

    public class AfterToolEnterEditModeEventArgs : EventArgs
    {
        public AfterToolEnterEditModeEventArgs(ToolBase tool) { Tool = tool; }
        public ToolBase Tool { get; }
    }

    public class CancelableToolEventArgs : CancelEventArgs
    {
        public CancelableToolEventArgs(ToolBase tool) { Tool = tool; }
        public ToolBase Tool { get; }
    }

    public class BeforeRibbonTabSelectedEventArgs : CancelEventArgs
    {
        public BeforeRibbonTabSelectedEventArgs(RibbonTab tab) { Tab = tab; }
        public RibbonTab Tab { get; }
    }

    public class RibbonTabEventArgs : EventArgs
    {
        public RibbonTabEventArgs(RibbonTab tab) { Tab = tab; }
        public RibbonTab Tab { get; }
    }

    public delegate void ToolClickEventHandler(object sender, ToolClickEventArgs e);
    public delegate void ToolEventHandler(object sender, ToolEventArgs e);
    public delegate void AfterToolEnterEditModeEventHandler(object sender, AfterToolEnterEditModeEventArgs e);
    public delegate void CancelableToolEventHandler(object sender, CancelableToolEventArgs e);
    public delegate void BeforeRibbonTabSelectedEventHandler(object sender, BeforeRibbonTabSelectedEventArgs e);
    public delegate void RibbonTabEventHandler(object sender, RibbonTabEventArgs e);
    public delegate void BeforeToolbarListDropdownEventHandler(object sender, BeforeToolbarListDropdownEventArgs e);

    /// <summary>Raised before the list of toolbars (a right click on a toolbar) opens; Cancel keeps it shut.</summary>
    public partial class BeforeToolbarListDropdownEventArgs : CancelEventArgs
    {
        public BeforeToolbarListDropdownEventArgs(ToolBase tool, Point screenPoint) { Tool = tool; ScreenPoint = screenPoint; }
        /// <summary>The tool under the mouse, or null.</summary>
        public ToolBase Tool { get; }
        public Point ScreenPoint { get; }
    }

    /// <summary>
    /// A tool. The manager's Tools hold the root tools; toolbars, menus and ribbon groups hold
    /// instances of them (same key) that share SharedProps.
    /// </summary>
    public abstract partial class ToolBase : KeyedSubObjectBase
    {
        private SharedProps sharedProps;
        private InstanceProps instanceProps;

        protected ToolBase(string key) : base(key) { }

        /// <summary>Raised (with the manager's ToolValueChanged) when the tool's value changes.</summary>
        public event ToolEventHandler ToolValueChanged;
        internal void RaiseToolValueChanged() { ToolValueChanged?.Invoke(this, new ToolEventArgs(this)); }

        public UltraToolbarsManager ToolbarsManager { get; internal set; }
        /// <summary>The root tool this instance was made from (itself for a root tool).</summary>
        public ToolBase RootTool { get; internal set; }
        public object Owner { get; internal set; }
        public UltraToolbar OwningToolbar { get { return Owner as UltraToolbar; } }
        public PopupMenuTool OwningMenu { get { return Owner as PopupMenuTool; } }
        public bool OwnerIsMenu { get { return Owner is PopupMenuTool; } }

        /// <summary>The root tool of this instance: the one it was made from, or the manager's tool with its key.</summary>
        internal ToolBase Root
        {
            get
            {
                if (RootTool != null) return RootTool;
                if (Owner != null && ToolbarsManager != null && ToolbarsManager.Tools.Exists(Key)) return ToolbarsManager.Tools[Key];
                return this;
            }
        }

        public SharedProps SharedProps
        {
            get
            {
                ToolBase root = Root;
                if (root != this) return root.SharedProps;
                if (sharedProps == null) { sharedProps = new SharedProps(); sharedProps.Changed += (s, e) => ToolbarsManager?.RefreshItems(this); }
                return sharedProps;
            }
        }

        public InstanceProps InstanceProps { get { return instanceProps ?? (instanceProps = new InstanceProps()); } }
        /// <summary>The caption the tool shows: this instance's, else the shared one.</summary>
        public string CaptionResolved { get { return Caption; } }

        public string Caption { get { return InstanceProps.Caption ?? SharedProps.Caption; } }
        public bool EnabledResolved { get { return SharedProps.Enabled; } }
        public bool VisibleResolved { get { return SharedProps.Visible && InstanceProps.Visible; } }

        /// <summary>A new instance of this tool for a toolbar, menu or group.</summary>
        internal ToolBase CreateInstance()
        {
            ToolBase copy = (ToolBase)MemberwiseClone();
            copy.RootTool = RootTool ?? this;
            copy.instanceProps = null;
            copy.sharedProps = null;
            copy.Owner = null;
            copy.OnCloned(this);
            return copy;
        }

        protected virtual void OnCloned(ToolBase source) { }

        /// <summary>The ToolStrip item that shows this instance.</summary>
        internal virtual ToolStripItem CreateItem()
        {
            ToolStripButton item = new ToolStripButton();
            Bind(item);
            item.Click += (s, e) => ToolbarsManager?.OnToolClick(this);
            return item;
        }

        internal void Bind(ToolStripItem item)
        {
            item.Tag = this;
            Apply(item);
        }

        internal virtual void Apply(ToolStripItem item)
        {
            item.Text = Caption;
            item.ToolTipText = SharedProps.ToolTipText ?? SharedProps.DescriptionOnMenu;
            item.Enabled = SharedProps.Enabled;
            item.Visible = VisibleResolved;
            item.Image = InstanceProps.SmallImage ?? SharedProps.SmallImage;
            if (item is ToolStripMenuItem menuItem) menuItem.ShortcutKeys = (Keys)SharedProps.Shortcut;
            ToolDisplayStyle display = InstanceProps.DisplayStyle != ToolDisplayStyle.Default ? InstanceProps.DisplayStyle : SharedProps.DisplayStyle;
            item.DisplayStyle = display == ToolDisplayStyle.ImageOnlyOnToolbars && item.Image != null && !OwnerIsMenu ? ToolStripItemDisplayStyle.Image
                : display == ToolDisplayStyle.TextOnlyAlways ? ToolStripItemDisplayStyle.Text : ToolStripItemDisplayStyle.ImageAndText;
        }

        internal virtual ToolStripMenuItem CreateMenuItem()
        {
            ToolStripMenuItem item = new ToolStripMenuItem();
            Bind(item);
            item.Click += (s, e) => ToolbarsManager?.OnToolClick(this);
            return item;
        }
    }

    public class ButtonTool : ToolBase
    {
        public ButtonTool(string key) : base(key) { }
    }

    public class LabelTool : ToolBase
    {
        public LabelTool(string key) : base(key) { }
        internal override ToolStripItem CreateItem() { ToolStripLabel label = new ToolStripLabel(); Bind(label); return label; }
    }

    /// <summary>A button that stays checked or unchecked.</summary>
    public partial class StateButtonTool : ToolBase
    {
        private bool isChecked;
        public StateButtonTool(string key) : base(key) { }
        /// <summary>A state button of the option set with the given key (one of its buttons is checked at a time).</summary>
        public StateButtonTool(string key, string optionSetKey) : base(key) { OptionSetKey = string.IsNullOrEmpty(optionSetKey) ? null : optionSetKey; }
        public bool Checked
        {
            get { return Root is StateButtonTool root && root != this ? root.Checked : isChecked; }
            set
            {
                if (Root is StateButtonTool root && root != this) { root.Checked = value; return; }
                if (isChecked == value) return;
                isChecked = value;
                // Checking a button of an option set unchecks the set's other buttons.
                if (value && !string.IsNullOrEmpty(OptionSetKey) && ToolbarsManager != null)
                    foreach (StateButtonTool other in ToolbarsManager.Tools.OfType<StateButtonTool>())
                        if (other != this && other.OptionSetKey == OptionSetKey) other.Checked = false;
                ToolbarsManager?.RefreshItems(this);
                ToolbarsManager?.OnToolValueChanged(this);
            }
        }
        public string OptionSetKey { get; set; }

        internal override void Apply(ToolStripItem item)
        {
            base.Apply(item);
            if (item is ToolStripButton b) b.Checked = Checked;
            if (item is ToolStripMenuItem m) m.Checked = Checked;
        }

        internal override ToolStripItem CreateItem()
        {
            ToolStripButton item = new ToolStripButton();
            Bind(item);
            item.Click += (s, e) => { Checked = !Checked; ToolbarsManager?.OnToolClick(this); };
            return item;
        }

        internal override ToolStripMenuItem CreateMenuItem()
        {
            ToolStripMenuItem item = new ToolStripMenuItem();
            Bind(item);
            item.Click += (s, e) => { Checked = !Checked; ToolbarsManager?.OnToolClick(this); };
            return item;
        }
    }

    /// <summary>A tool that drops down a menu of tools.</summary>
    public partial class PopupMenuTool : ToolBase
    {
        private ToolsCollection tools;
        public PopupMenuTool(string key) : base(key) { }
        public ToolsCollection Tools
        {
            get
            {
                if (Root is PopupMenuTool root && root != this && (tools == null || tools.Count == 0)) return root.Tools;
                return tools ?? (tools = new ToolsCollection(null, this));
            }
        }
        public DropDownArrowStyle DropDownArrowStyle { get; set; }
        public event EventHandler BeforeToolDropdown;

        protected override void OnCloned(ToolBase source)
        {
            // An instance shows the root menu's tools.
            tools = ((PopupMenuTool)source).Tools;
        }

        internal override ToolStripItem CreateItem()
        {
            ToolStripDropDownItem item = DropDownArrowStyle == DropDownArrowStyle.Segmented || DropDownArrowStyle == DropDownArrowStyle.SegmentedStateButton
                ? (ToolStripDropDownItem)new ToolStripSplitButton() : new ToolStripDropDownButton();
            Bind(item);
            Fill(item);
            if (item is ToolStripSplitButton split) split.ButtonClick += (s, e) => ToolbarsManager?.OnToolClick(this);
            return item;
        }

        internal override ToolStripMenuItem CreateMenuItem()
        {
            ToolStripMenuItem item = new ToolStripMenuItem();
            Bind(item);
            Fill(item);
            return item;
        }

        private void Fill(ToolStripDropDownItem item)
        {
            item.DropDownOpening += (s, e) =>
            {
                BeforeToolDropdown?.Invoke(this, EventArgs.Empty);
                item.DropDownItems.Clear();
                foreach (ToolBase tool in Tools)
                {
                    tool.ToolbarsManager = ToolbarsManager;
                    if (tool.InstanceProps.IsFirstInGroup && item.DropDownItems.Count > 0) item.DropDownItems.Add(new ToolStripSeparator());
                    item.DropDownItems.Add(tool.CreateMenuItem());
                }
            };
            // A placeholder so the drop-down arrow shows before the first opening.
            item.DropDownItems.Add(new ToolStripMenuItem(string.Empty) { Visible = false });
        }
    }

    /// <summary>A combo box tool; its items come from its value list.</summary>
    public class ComboBoxTool : ToolBase
    {
        private ValueList valueList;
        private int selectedIndex = -1;
        public ComboBoxTool(string key) : base(key) { }
        public ValueList ValueList
        {
            get
            {
                if (valueList == null && Root is ComboBoxTool root && root != this) return root.ValueList;
                return valueList ?? (valueList = new ValueList());
            }
            set { valueList = value; }
        }
        public int SelectedIndex
        {
            get { return selectedIndex; }
            set { selectedIndex = value; ToolbarsManager?.RefreshItems(this); ToolbarsManager?.OnToolValueChanged(this); }
        }
        public object Value
        {
            get { return selectedIndex >= 0 && selectedIndex < ValueList.ValueListItems.Count ? ValueList.ValueListItems[selectedIndex].DataValue : null; }
            set { ValueListItem item = ValueList.FindByDataValue(value); SelectedIndex = item == null ? -1 : ValueList.ValueListItems.IndexOf(item); }
        }
        public string Text { get { return selectedIndex >= 0 && selectedIndex < ValueList.ValueListItems.Count ? ValueList.ValueListItems[selectedIndex].DisplayText : string.Empty; } }

        public ValueListItem SelectedItem
        {
            get { return selectedIndex >= 0 && selectedIndex < ValueList.ValueListItems.Count ? ValueList.ValueListItems[selectedIndex] : null; }
            set { SelectedIndex = value == null ? -1 : ValueList.ValueListItems.IndexOf(value); }
        }

        internal override ToolStripItem CreateItem()
        {
            ToolStripComboBox item = new ToolStripComboBox { DropDownStyle = ComboBoxStyle.DropDownList };
            Bind(item);
            item.SelectedIndexChanged += (s, e) => { if (item.SelectedIndex != SelectedIndex) SelectedIndex = item.SelectedIndex; };
            item.Enter += (s, e) => ToolbarsManager?.OnToolEnterEditMode(this);
            return item;
        }

        internal override void Apply(ToolStripItem item)
        {
            base.Apply(item);
            if (item is ToolStripComboBox combo)
            {
                combo.Items.Clear();
                foreach (ValueListItem v in ValueList.ValueListItems) combo.Items.Add(v.DisplayText ?? string.Empty);
                if (selectedIndex < combo.Items.Count) combo.SelectedIndex = selectedIndex;
            }
        }
    }

    /// <summary>A combo box listing the installed font families; Value is the chosen family name.</summary>
    public class FontListTool : ComboBoxTool
    {
        public FontListTool(string key) : base(key)
        {
            foreach (FontFamily family in FontFamily.Families) ValueList.ValueListItems.Add(family.Name, family.Name);
        }
    }

    /// <summary>A button whose drop-down picks a colour (SelectedColor); picking one raises ToolValueChanged.</summary>
    public class PopupColorPickerTool : ToolBase
    {
        private Color selectedColor = Color.Black;

        public PopupColorPickerTool(string key) : base(key) { }

        public Color SelectedColor
        {
            get { return Root is PopupColorPickerTool root && root != this ? root.SelectedColor : selectedColor; }
            set
            {
                if (Root is PopupColorPickerTool root && root != this) { root.SelectedColor = value; return; }
                if (selectedColor == value) return;
                selectedColor = value;
                ToolbarsManager?.OnToolValueChanged(this);
            }
        }

        internal override ToolStripItem CreateItem()
        {
            ToolStripButton item = new ToolStripButton();
            Bind(item);
            // A colour dialog stands in for the drop-down palette in this stub, unlike
            // Infragistics, whose tool drops down a grid of colours to pick from.
            item.Click += (s, e) =>
            {
                using (ColorDialog dialog = new ColorDialog { Color = SelectedColor })
                    if (dialog.ShowDialog(item.Owner?.FindForm()) == DialogResult.OK) SelectedColor = dialog.Color;
            };
            return item;
        }
    }

    /// <summary>A text box on a toolbar; typing raises ToolValueChanged, entering it AfterToolEnterEditMode.</summary>
    public class TextBoxTool : ToolBase
    {
        private string text = string.Empty;
        private int selectionStart;
        private int selectionLength;

        public TextBoxTool(string key) : base(key) { }

        private TextBoxTool Shared { get { return Root as TextBoxTool ?? this; } }

        public string Text
        {
            get { return Shared.text; }
            set
            {
                value = value ?? string.Empty;
                if (Shared.text == value) return;
                Shared.text = value;
                if (ToolbarsManager == null) return;
                foreach (ToolStripTextBox box in ToolbarsManager.ItemsOf(this).OfType<ToolStripTextBox>()) if (box.Text != value) box.Text = value;
                ToolbarsManager.OnToolValueChanged(this);
            }
        }

        /// <summary>Whether the text box has the focus; setting it True puts the caret in it.</summary>
        public bool IsInEditMode
        {
            get { return Boxes().Any(b => b.Focused); }
            set
            {
                ToolStripTextBox box = Boxes().FirstOrDefault();
                if (box == null) return;
                if (value) box.Focus();
                else if (box.Focused) box.Owner?.Parent?.Focus();
            }
        }

        public int SelectionStart
        {
            get { return Boxes().FirstOrDefault()?.SelectionStart ?? selectionStart; }
            set { selectionStart = value; foreach (ToolStripTextBox b in Boxes()) b.SelectionStart = value; }
        }

        public int SelectionLength
        {
            get { return Boxes().FirstOrDefault()?.SelectionLength ?? selectionLength; }
            set { selectionLength = value; foreach (ToolStripTextBox b in Boxes()) b.SelectionLength = value; }
        }

        private IEnumerable<ToolStripTextBox> Boxes()
        {
            return ToolbarsManager == null ? Enumerable.Empty<ToolStripTextBox>() : ToolbarsManager.ItemsOf(this).OfType<ToolStripTextBox>();
        }

        internal override ToolStripItem CreateItem()
        {
            ToolStripTextBox item = new ToolStripTextBox { Text = Text };
            Bind(item);
            item.TextChanged += (s, e) => Text = item.Text;
            item.Enter += (s, e) => ToolbarsManager?.OnToolEnterEditMode(this);
            return item;
        }

        internal override void Apply(ToolStripItem item)
        {
            base.Apply(item);
            if (item is ToolStripTextBox) item.Text = Text;
        }
    }

    /// <summary>A tool that hosts a control on a toolbar.</summary>
    public class ControlContainerTool : ToolBase
    {
        public ControlContainerTool(string key) : base(key) { }
        public Control Control { get; set; }
        internal override ToolStripItem CreateItem()
        {
            Control control = Control ?? (Root as ControlContainerTool)?.Control;
            if (control == null) return base.CreateItem();
            ToolStripControlHost host = new ToolStripControlHost(control);
            host.Tag = this;
            return host;
        }
    }

    /// <summary>A tool that drops down a control.</summary>
    public class PopupControlContainerTool : ToolBase
    {
        public PopupControlContainerTool(string key) : base(key) { }
        public Control Control { get; set; }
        internal override ToolStripItem CreateItem()
        {
            ToolStripDropDownButton item = new ToolStripDropDownButton();
            Bind(item);
            Control control = Control ?? (Root as PopupControlContainerTool)?.Control;
            if (control != null) item.DropDownItems.Add(new ToolStripControlHost(control));
            return item;
        }
    }

    /// <summary>An item of a gallery tool.</summary>
    public partial class GalleryToolItem : KeyedSubObjectBase
    {
        public GalleryToolItem(string key) : base(key) { }
        public GalleryToolItem(string key, string title) : base(key) { Title = title; }
        public string Title { get; set; }
        public string Description { get; set; }
        public Settings Settings { get; } = new Settings();
    }

    public class Settings : SubObjectBase
    {
        private Appearance appearance;
        public Appearance Appearance { get { return appearance ?? (appearance = new Appearance()); } set { appearance = value; } }
        /// <summary>Where a toolbar's tools place their captions.</summary>
        public TextPlacement CaptionPlacement { get; set; }
        /// <summary>The size of a gallery item's image area.</summary>
        public Size ImageAreaSize { get; set; }
        /// <summary>Where a gallery item's text goes beside its image.</summary>
        public TextPlacement TextPlacement { get; set; }
    }

    public partial class GalleryToolItemEventArgs : EventArgs
    {
        public GalleryToolItemEventArgs(PopupGalleryTool tool, GalleryToolItem item) { Tool = tool; Item = item; }
        public PopupGalleryTool Tool { get; }
        public GalleryToolItem Item { get; }
    }

    public class GalleryToolItemsCollection : KeyedSubObjectsCollectionBase<GalleryToolItem>
    {
        public GalleryToolItem Add(string key) { GalleryToolItem item = new GalleryToolItem(key); InternalAdd(item); return item; }
        public void Add(GalleryToolItem item) { InternalAdd(item); }
        public void Clear() { InternalClear(); }
    }

    /// <summary>A gallery of items shown as a drop-down menu; clicking an item raises GalleryToolItemClick.</summary>
    public partial class PopupGalleryTool : ToolBase
    {
        private GalleryToolItemsCollection items;
        private GalleryToolItemGroupsCollection groups;
        public PopupGalleryTool(string key) : base(key) { }
        public GalleryToolItemsCollection Items { get { return items ?? (items = new GalleryToolItemsCollection()); } }
        public GalleryToolItemGroupsCollection Groups { get { return groups ?? (groups = new GalleryToolItemGroupsCollection(this)); } }
        protected override void OnCloned(ToolBase source) { items = ((PopupGalleryTool)source).Items; groups = ((PopupGalleryTool)source).Groups; }

        /// <summary>
        /// The drop-down lists the items as one column of menu items in this stub, whatever the
        /// column and preview settings say, and the ribbon shows no preview of them, unlike
        /// Infragistics, which lays the items out in a grid.
        /// </summary>
        internal override ToolStripItem CreateItem()
        {
            ToolStripDropDownButton item = new ToolStripDropDownButton();
            Bind(item);
            item.DropDownOpening += (s, e) =>
            {
                item.DropDownItems.Clear();
                shownItems.Clear();
                if (groups == null || groups.Count == 0) AddGalleryItems(item, Items);
                else
                    foreach (GalleryToolItemGroup group in groups)
                    {
                        item.DropDownItems.Add(new ToolStripMenuItem(group.Text ?? group.Key) { Enabled = false });
                        AddGalleryItems(item, group.Items);
                    }
            };
            item.DropDownItems.Add(new ToolStripMenuItem(string.Empty) { Visible = false });
            return item;
        }

        /// <summary>The menu items that show the gallery's items in its open drop-down.</summary>
        internal readonly Dictionary<GalleryToolItem, ToolStripMenuItem> shownItems = new Dictionary<GalleryToolItem, ToolStripMenuItem>();

        private void AddGalleryItems(ToolStripDropDownButton item, IEnumerable<GalleryToolItem> galleryItems)
        {
            foreach (GalleryToolItem g in galleryItems)
            {
                GalleryToolItem captured = g;
                ToolStripMenuItem mi = new ToolStripMenuItem(g.Title ?? g.Key, g.Settings.Appearance.Image as Image) { ToolTipText = g.Description, Tag = captured };
                mi.Click += (s2, e2) => ToolbarsManager?.OnGalleryToolItemClick(this, captured);
                mi.MouseEnter += (s2, e2) => ToolbarsManager?.OnGalleryToolActiveItemChange(this, captured);
                mi.MouseUp += (s2, e2) => { if (e2.Button == MouseButtons.Right) ToolbarsManager?.ShowToolbarList(item.DropDown, item.DropDown.PointToClient(Control.MousePosition), this); };
                shownItems[captured] = mi;
                item.DropDownItems.Add(mi);
            }
        }
    }

    /// <summary>Tools of the manager (root tools) or of a toolbar, menu or ribbon group (instances).</summary>
    public partial class ToolsCollection : KeyedSubObjectsCollectionBase<ToolBase>
    {
        private readonly UltraToolbarsManager manager;
        private readonly object owner;
        internal ToolsCollection(UltraToolbarsManager manager, object owner) { this.manager = manager; this.owner = owner; }

        private UltraToolbarsManager Manager
        {
            get
            {
                if (manager != null) return manager;
                if (owner is ToolBase t) return t.ToolbarsManager;
                if (owner is UltraToolbar bar) return bar.Manager;
                if (owner is RibbonGroup group) return group.Manager;
                return null;
            }
        }

        private bool IsRoot { get { return owner == null; } }

        public ToolBase Add(ToolBase tool)
        {
            if (IsRoot)
            {
                tool.ToolbarsManager = manager;
                tool.RootTool = tool;
                InternalAdd(tool);
                return tool;
            }
            // An instance: taken from the root tool of the same key when the manager has one.
            UltraToolbarsManager m = Manager;
            ToolBase instance = tool;
            if (m != null && m.Tools.Exists(tool.Key) && m.Tools[tool.Key] == tool) instance = tool.CreateInstance();
            instance.Owner = owner;
            instance.ToolbarsManager = m;
            items.Add(instance);
            OnItemAdded(instance);
            m?.Rebuild();
            return instance;
        }

        public void AddRange(ToolBase[] tools) { foreach (ToolBase t in tools) Add(t); }

        /// <summary>Adds an instance of the manager's root tool with this key.</summary>
        public ToolBase AddTool(string key)
        {
            UltraToolbarsManager m = Manager;
            if (m == null || !m.Tools.Exists(key)) throw new ArgumentException("No tool with key " + key, nameof(key));
            return Add(m.Tools[key]);
        }

        public void AddToolRange(string[] keys) { foreach (string k in keys) AddTool(k); }

        public void Remove(ToolBase tool) { InternalRemove(tool); Manager?.Rebuild(); }
        public void Remove(string key) { if (Exists(key)) Remove(this[key]); }
        public void RemoveAt(int index) { Remove(items[index]); }
        public void Clear() { InternalClear(); Manager?.Rebuild(); }
        public bool Contains(string key) { return Exists(key); }
    }

    /// <summary>A toolbar docked in one of the host's dock areas.</summary>
    public partial class UltraToolbar : KeyedSubObjectBase
    {
        private ToolsCollection tools;
        private bool visible = true;
        public UltraToolbar(string key) : base(key) { Text = key; }
        public UltraToolbarsManager Manager { get; internal set; }
        public ToolsCollection Tools { get { return tools ?? (tools = new ToolsCollection(null, this)); } }
        public DockedPosition DockedPosition { get; set; }
        public int DockedRow { get; set; }
        public int DockedColumn { get; set; }
        public string Text { get; set; }
        public bool Visible { get { return visible; } set { visible = value; Manager?.Rebuild(); } }
        public bool IsMainMenuBar { get; set; }
        public Settings Settings { get; } = new Settings();
        internal ToolStrip Strip { get; set; }
    }

    public class UltraToolbarsCollection : KeyedSubObjectsCollectionBase<UltraToolbar>
    {
        private readonly UltraToolbarsManager manager;
        internal UltraToolbarsCollection(UltraToolbarsManager manager) { this.manager = manager; }
        public UltraToolbar Add(string key) { UltraToolbar bar = new UltraToolbar(key); Add(bar); return bar; }
        public int Add(UltraToolbar bar) { bar.Manager = manager; InternalAdd(bar); manager.Rebuild(); return Count - 1; }
        public void AddRange(UltraToolbar[] bars) { foreach (UltraToolbar b in bars) { b.Manager = manager; InternalAdd(b); } manager.Rebuild(); }
        public void Remove(UltraToolbar bar) { InternalRemove(bar); manager.Rebuild(); }
    }

    /// <summary>A group of tools on a ribbon tab.</summary>
    public class RibbonGroup : KeyedSubObjectBase
    {
        private ToolsCollection tools;
        public RibbonGroup(string key) : base(key) { Caption = key; }
        public RibbonGroup(string key, string caption) : base(key) { Caption = caption; }
        public UltraToolbarsManager Manager { get; internal set; }
        public string Caption { get; set; }
        public bool Visible { get; set; } = true;
        public ToolsCollection Tools { get { return tools ?? (tools = new ToolsCollection(null, this)); } }
    }

    public class RibbonGroupCollection : KeyedSubObjectsCollectionBase<RibbonGroup>
    {
        private readonly RibbonTab tab;
        internal RibbonGroupCollection(RibbonTab tab) { this.tab = tab; }
        public RibbonGroup Add(string key) { RibbonGroup g = new RibbonGroup(key); Add(g); return g; }
        public RibbonGroup Add(string key, string caption) { RibbonGroup g = new RibbonGroup(key, caption); Add(g); return g; }
        public int Add(RibbonGroup group) { group.Manager = tab.Manager; InternalAdd(group); tab.Manager?.Rebuild(); return Count - 1; }
        public void AddRange(RibbonGroup[] groups) { foreach (RibbonGroup g in groups) { g.Manager = tab.Manager; InternalAdd(g); } tab.Manager?.Rebuild(); }
        public void Remove(RibbonGroup group) { InternalRemove(group); tab.Manager?.Rebuild(); }
        public void Clear() { InternalClear(); tab.Manager?.Rebuild(); }
        internal void SetManager(UltraToolbarsManager m) { foreach (RibbonGroup g in this) g.Manager = m; }
    }

    /// <summary>A tab of the ribbon.</summary>
    public partial class RibbonTab : KeyedSubObjectBase
    {
        private RibbonGroupCollection groups;
        private UltraToolbarsManager manager;
        public RibbonTab(string key) : base(key) { Caption = key; }
        public RibbonTab(string key, string caption) : base(key) { Caption = caption; }
        public UltraToolbarsManager Manager { get { return manager; } internal set { manager = value; groups?.SetManager(value); } }
        public string Caption { get; set; }
        public bool Visible { get; set; } = true;
        public RibbonGroupCollection Groups { get { return groups ?? (groups = new RibbonGroupCollection(this)); } }
    }

    public class RibbonTabCollection : KeyedSubObjectsCollectionBase<RibbonTab>
    {
        private readonly UltraToolbarsManager manager;
        internal RibbonTabCollection(UltraToolbarsManager manager) { this.manager = manager; }
        public RibbonTab Add(string key) { RibbonTab t = new RibbonTab(key); Add(t); return t; }
        public RibbonTab Add(string key, string caption) { RibbonTab t = new RibbonTab(key, caption); Add(t); return t; }
        public int Add(RibbonTab tab) { tab.Manager = manager; InternalAdd(tab); manager.Rebuild(); return Count - 1; }
        public void AddRange(RibbonTab[] tabs) { foreach (RibbonTab t in tabs) { t.Manager = manager; InternalAdd(t); } manager.Rebuild(); }
        public void Remove(RibbonTab tab) { InternalRemove(tab); manager.Rebuild(); }
        public void Clear() { InternalClear(); manager.Rebuild(); }
    }

    /// <summary>The application menu of the ribbon: tools shown in the application button's drop-down.</summary>
    public class ApplicationMenu : SubObjectBase
    {
        private ToolsCollection toolAreaLeft, toolAreaRight;
        private readonly RibbonHolder owner;
        internal ApplicationMenu(RibbonHolder owner) { this.owner = owner; }
        public ToolsCollection ToolAreaLeft { get { return toolAreaLeft ?? (toolAreaLeft = new ToolsCollection(null, owner.MenuGroup)); } }
        public ToolsCollection ToolAreaRight { get { return toolAreaRight ?? (toolAreaRight = new ToolsCollection(null, owner.MenuGroup)); } }
    }

    /// <summary>Gives the ribbon's own tool areas a group to belong to.</summary>
    internal class RibbonHolder
    {
        internal readonly RibbonGroup MenuGroup = new RibbonGroup("ApplicationMenu");
        internal readonly RibbonGroup QuickAccessGroup = new RibbonGroup("QuickAccessToolbar");
        internal readonly RibbonGroup TabItemGroup = new RibbonGroup("TabItemToolbar");
    }

    public class QuickAccessToolbar : SubObjectBase
    {
        private readonly RibbonGroup group;
        internal QuickAccessToolbar(RibbonGroup group) { this.group = group; }
        public ToolsCollection Tools { get { return group.Tools; } }
        /// <summary>The area's tools (the stand-in has no tools inherited from a base form).</summary>
        public ToolsCollection NonInheritedTools { get { return Tools; } }
        /// <summary>
        /// Kept but never read in this stub: the quick access tools show whenever the ribbon does
        /// and has any, unlike Infragistics, which hides the quick access toolbar when this is
        /// False.
        /// </summary>
        public bool Visible { get; set; } = true;
    }

    public class TabItemToolbar : SubObjectBase
    {
        private readonly RibbonGroup group;
        internal TabItemToolbar(RibbonGroup group) { this.group = group; }
        public ToolsCollection Tools { get { return group.Tools; } }
        /// <summary>The area's tools (the stand-in has no tools inherited from a base form).</summary>
        public ToolsCollection NonInheritedTools { get { return Tools; } }
    }

    /// <summary>The ribbon: tabs of groups of tools, the application menu and the quick access toolbar.</summary>
    public partial class Ribbon : SubObjectBase
    {
        private readonly UltraToolbarsManager manager;
        private readonly RibbonHolder holder = new RibbonHolder();
        private RibbonTabCollection tabs;
        private bool visible;
        private Appearance tabAreaAppearance, captionAreaAppearance;

        internal Ribbon(UltraToolbarsManager manager)
        {
            this.manager = manager;
            holder.MenuGroup.Manager = holder.QuickAccessGroup.Manager = holder.TabItemGroup.Manager = manager;
            ApplicationMenu = new ApplicationMenu(holder);
            QuickAccessToolbar = new QuickAccessToolbar(holder.QuickAccessGroup);
            TabItemToolbar = new TabItemToolbar(holder.TabItemGroup);
        }

        public RibbonTabCollection Tabs { get { return tabs ?? (tabs = new RibbonTabCollection(manager)); } }
        public RibbonTabCollection NonInheritedRibbonTabs { get { return Tabs; } }
        public ApplicationMenu ApplicationMenu { get; }
        public QuickAccessToolbar QuickAccessToolbar { get; }
        public TabItemToolbar TabItemToolbar { get; }
        internal RibbonGroup QuickAccessGroup { get { return holder.QuickAccessGroup; } }
        internal RibbonGroup TabItemGroup { get { return holder.TabItemGroup; } }
        internal RibbonGroup MenuGroup { get { return holder.MenuGroup; } }
        /// <summary>
        /// Kept but never shown in this stub, unlike Infragistics, which shows it in the ribbon's
        /// caption area.
        /// </summary>
        public string Caption { get; set; }
        /// <summary>
        /// Never shown in this stub, unlike Infragistics, which draws it on the application menu
        /// button.
        /// </summary>
        public Image ApplicationMenuButtonImage { get; set; }
        public Appearance TabAreaAppearance { get { return tabAreaAppearance ?? (tabAreaAppearance = new Appearance()); } set { tabAreaAppearance = value; } }
        public Appearance CaptionAreaAppearance { get { return captionAreaAppearance ?? (captionAreaAppearance = new Appearance()); } set { captionAreaAppearance = value; } }
        public bool Visible { get { return visible; } set { visible = value; manager.Rebuild(); } }

        public RibbonTab SelectedTab
        {
            get { return manager.SelectedRibbonTab; }
            set { manager.SelectRibbonTab(value); }
        }
    }

    public class OptionSet : KeyedSubObjectBase
    {
        public OptionSet(string key) : base(key) { }
        /// <summary>
        /// Kept but never read in this stub: clicking the checked button of an option set unchecks
        /// it even when AllowAllUp is False, and buttons are grouped by OptionSetKey alone, unlike
        /// Infragistics, which keeps one button of such a set checked.
        /// </summary>
        public bool AllowAllUp { get; set; } = true;
    }

    public partial class OptionSetsCollection : KeyedSubObjectsCollectionBase<OptionSet>
    {
        public OptionSet Add(string key) { OptionSet o = new OptionSet(key); InternalAdd(o); return o; }
        public OptionSet Add(bool allowAllUp, string key) { OptionSet o = new OptionSet(key) { AllowAllUp = allowAllUp }; InternalAdd(o); return o; }
    }

    /// <summary>
    /// The toolbars manager: holds the tools, toolbars and ribbon and shows them in the dock
    /// areas of DockWithinContainer (made when the designer placed none).
    /// </summary>
    public partial class UltraToolbarsManager : Component, ISupportInitialize
    {
        private ToolsCollection tools;
        private UltraToolbarsCollection toolbars;
        private Ribbon ribbon;
        private OptionSetsCollection optionSets;
        private Appearance appearance;
        private Control dockWithinContainer;
        private int initializing;
        private TabControl ribbonTabs;
        private RibbonTab selectedRibbonTab;
        private readonly List<UltraToolbarsDockArea> dockAreas = new List<UltraToolbarsDockArea>();
        private readonly List<ToolStripItem> items = new List<ToolStripItem>();

        public UltraToolbarsManager() { }
        public UltraToolbarsManager(IContainer container) { container?.Add(this); }

        public event ToolClickEventHandler ToolClick;
        public event ToolEventHandler ToolValueChanged;
        public event AfterToolEnterEditModeEventHandler AfterToolEnterEditMode;
        /// <summary>
        /// This stub never raises this event (PopupMenuTool raises its own BeforeToolDropdown,
        /// which cannot cancel), unlike Infragistics, which raises it before a tool drops down and
        /// keeps the drop-down shut when Cancel is set.
        /// </summary>
        public event CancelableToolEventHandler BeforeToolDropdown;
        public event BeforeRibbonTabSelectedEventHandler BeforeRibbonTabSelected;
        public event RibbonTabEventHandler AfterRibbonTabSelected;
        public event EventHandler<GalleryToolItemEventArgs> GalleryToolItemClick;
        public event BeforeToolbarListDropdownEventHandler BeforeToolbarListDropdown;

        public ToolsCollection Tools { get { return tools ?? (tools = new ToolsCollection(this, null)); } }
        public UltraToolbarsCollection Toolbars { get { return toolbars ?? (toolbars = new UltraToolbarsCollection(this)); } }
        public Ribbon Ribbon { get { return ribbon ?? (ribbon = new Ribbon(this)); } }
        public OptionSetsCollection OptionSets { get { return optionSets ?? (optionSets = new OptionSetsCollection()); } }
        public Appearance Appearance { get { return appearance ?? (appearance = new Appearance()); } set { appearance = value; } }
        /// <summary>
        /// Kept but never read in this stub: the strips draw with ToolStrip's own renderer, unlike
        /// Infragistics, which draws the toolbars in the chosen style.
        /// </summary>
        public ToolbarStyle Style { get; set; }
        public int DesignerFlags { get; set; }
        public int ShowFullMenusDelay { get; set; }
        public Type DockWithinContainerBaseType { get; set; }
        public ImageList ImageListSmall { get; set; }
        public ImageList ImageListLarge { get; set; }
        /// <summary>
        /// Never read in this stub, so no quick customize button shows, unlike Infragistics, which
        /// shows one on the toolbars when this is True.
        /// </summary>
        public bool ShowQuickCustomizeButton { get; set; }
        public bool UseAppStyling { get; set; } = true;

        public Control DockWithinContainer
        {
            get { return dockWithinContainer; }
            set { dockWithinContainer = value; Rebuild(); }
        }

        internal void Register(UltraToolbarsDockArea area) { if (!dockAreas.Contains(area)) dockAreas.Add(area); Rebuild(); }

        internal void OnToolClick(ToolBase tool) { ToolClick?.Invoke(this, new ToolClickEventArgs(tool, null)); }
        internal void OnToolValueChanged(ToolBase tool)
        {
            ToolValueChanged?.Invoke(this, new ToolEventArgs(tool));
            tool.RaiseToolValueChanged();
            if (tool.Root != tool) tool.Root.RaiseToolValueChanged();
        }

        /// <summary>The ToolStrip items that show instances of the tool.</summary>
        internal IEnumerable<ToolStripItem> ItemsOf(ToolBase tool)
        {
            ToolBase root = tool.Root;
            return items.Where(i => i.Tag is ToolBase shown && shown.Root == root).ToArray();
        }
        internal void OnToolEnterEditMode(ToolBase tool) { AfterToolEnterEditMode?.Invoke(this, new AfterToolEnterEditModeEventArgs(tool)); }
        internal void OnGalleryToolItemClick(PopupGalleryTool tool, GalleryToolItem item) { GalleryToolItemClick?.Invoke(this, new GalleryToolItemEventArgs(tool, item)); }

        /// <summary>Re-applies the shared settings of a tool to every item that shows it.</summary>
        internal void RefreshItems(ToolBase tool)
        {
            ToolBase root = tool.Root;
            foreach (ToolStripItem item in items.ToArray())
                if (item.Tag is ToolBase shown && shown.Root == root) shown.Apply(item);
        }

        /// <summary>
        /// The list of toolbars, each checked while shown; clicking one shows or hides it. Returns
        /// False when BeforeToolbarListDropdown cancels it.
        /// </summary>
        internal bool ShowToolbarList(Control control, Point location, ToolBase tool)
        {
            BeforeToolbarListDropdownEventArgs e = new BeforeToolbarListDropdownEventArgs(tool, control.PointToScreen(location));
            BeforeToolbarListDropdown?.Invoke(this, e);
            if (e.Cancel || toolbars == null) return false;
            ContextMenuStrip menu = new ContextMenuStrip();
            foreach (UltraToolbar bar in toolbars)
            {
                UltraToolbar captured = bar;
                ToolStripMenuItem item = new ToolStripMenuItem(bar.Text ?? bar.Key) { Checked = bar.Visible };
                item.Click += (s, a) => captured.Visible = !captured.Visible;
                menu.Items.Add(item);
            }
            menu.Show(control, location);
            return true;
        }

        internal RibbonTab SelectedRibbonTab { get { return selectedRibbonTab; } }

        internal void SelectRibbonTab(RibbonTab tab)
        {
            if (tab == selectedRibbonTab) return;
            BeforeRibbonTabSelectedEventArgs e = new BeforeRibbonTabSelectedEventArgs(tab);
            BeforeRibbonTabSelected?.Invoke(this, e);
            if (e.Cancel) { if (ribbonTabs != null && selectedRibbonTab != null) ribbonTabs.SelectedIndex = Ribbon.Tabs.IndexOf(selectedRibbonTab); return; }
            selectedRibbonTab = tab;
            if (ribbonTabs != null && tab != null && ribbonTabs.SelectedIndex != Ribbon.Tabs.IndexOf(tab)) ribbonTabs.SelectedIndex = Ribbon.Tabs.IndexOf(tab);
            AfterRibbonTabSelected?.Invoke(this, new RibbonTabEventArgs(tab));
        }

        private UltraToolbarsDockArea Area(DockedPosition position)
        {
            UltraToolbarsDockArea area = dockAreas.FirstOrDefault(a => a.DockedPosition == position && a.ToolbarsManager == this);
            if (area == null && dockWithinContainer != null)
            {
                area = new UltraToolbarsDockArea { DockedPosition = position };
                dockWithinContainer.Controls.Add(area);
                area.ToolbarsManager = this;
            }
            return area;
        }

        /// <summary>Builds the ToolStrips that show the ribbon and the toolbars.</summary>
        internal void Rebuild()
        {
            if (initializing > 0 || dockWithinContainer == null) return;
            foreach (UltraToolbarsDockArea area in dockAreas) area.ClearStrips();
            items.Clear();
            ribbonTabs = null;

            if (ribbon != null && ribbon.Visible)
            {
                UltraToolbarsDockArea top = Area(DockedPosition.Top);
                TabControl tabControl = new TabControl { Dock = DockStyle.Top, Height = 86 };
                foreach (RibbonTab tab in ribbon.Tabs.Where(t => t.Visible && (t.ContextualTabGroup == null || t.ContextualTabGroup.Visible)))
                {
                    TabPage page = new TabPage(tab.Caption ?? tab.Key) { Tag = tab };
                    ToolStrip strip = new ToolStrip { Dock = DockStyle.Fill, GripStyle = ToolStripGripStyle.Hidden, ImageScalingSize = new Size(24, 24) };
                    foreach (RibbonGroup group in tab.Groups.Where(g => g.Visible))
                    {
                        if (strip.Items.Count > 0) strip.Items.Add(new ToolStripSeparator());
                        AddTools(strip.Items, group.Tools, group);
                    }
                    HookToolbarList(strip);
                    page.Controls.Add(strip);
                    tabControl.TabPages.Add(page);
                }
                tabControl.Selected += (s, e) => SelectRibbonTab(e.TabPage?.Tag as RibbonTab);
                ribbonTabs = tabControl;
                if (selectedRibbonTab == null || !ribbon.Tabs.Contains(selectedRibbonTab)) selectedRibbonTab = ribbon.Tabs.FirstOrDefault(t => t.Visible);
                else tabControl.SelectedIndex = ribbon.Tabs.Where(t => t.Visible).ToList().IndexOf(selectedRibbonTab);
                ToolStrip quick = new ToolStrip { Dock = DockStyle.Top, GripStyle = ToolStripGripStyle.Hidden };
                // The application menu's tools show as plain items on this strip, beside the quick
                // access tools, in this stub, unlike Infragistics, which lists them in the
                // drop-down of the application menu button.
                AddTools(quick.Items, ribbon.MenuGroup.Tools, ribbon.MenuGroup);
                AddTools(quick.Items, ribbon.QuickAccessGroup.Tools, ribbon.QuickAccessGroup);
                AddTools(quick.Items, ribbon.TabItemGroup.Tools, ribbon.TabItemGroup);
                top?.AddStrip(tabControl);
                if (quick.Items.Count > 0) top?.AddStrip(quick);
            }

            if (toolbars != null)
                foreach (UltraToolbar bar in toolbars.OrderBy(b => b.DockedRow).ThenBy(b => b.DockedColumn))
                {
                    // A toolbar docked Floating is not shown at all in this stub, unlike
                    // Infragistics, which shows it in a floating window.
                    if (!bar.Visible || bar.DockedPosition == DockedPosition.Floating) continue;
                    ToolStrip strip = bar.IsMainMenuBar ? new MenuStrip() : new ToolStrip();
                    strip.Text = bar.Text;
                    strip.GripStyle = ToolStripGripStyle.Hidden;
                    if (bar.DockedPosition == DockedPosition.Left || bar.DockedPosition == DockedPosition.Right) strip.LayoutStyle = ToolStripLayoutStyle.VerticalStackWithOverflow;
                    AddTools(strip.Items, bar.Tools, bar);
                    HookToolbarList(strip);
                    bar.Strip = strip;
                    Area(bar.DockedPosition)?.AddStrip(strip);
                }
        }

        private void AddTools(ToolStripItemCollection target, ToolsCollection tools, object owner)
        {
            foreach (ToolBase tool in tools)
            {
                tool.ToolbarsManager = this;
                if (tool.InstanceProps.IsFirstInGroup && target.Count > 0) target.Add(new ToolStripSeparator());
                ToolStripItem item = tool.CreateItem();
                items.Add(item);
                target.Add(item);
            }
        }

        /// <summary>The ToolStrip item that shows an instance of the tool with this key (first found), or null.</summary>
        public ToolStripItem GetToolItem(string key)
        {
            return items.FirstOrDefault(i => i.Tag is ToolBase t && string.Equals(t.Key, key, StringComparison.OrdinalIgnoreCase));
        }

        public void BeginInit() { initializing++; }
        public void EndInit() { if (--initializing <= 0) { initializing = 0; Rebuild(); } }
    }

    /// <summary>An edge of the host (designer-placed) where toolbars dock.</summary>
    [ToolboxItem(false)]
    public partial class UltraToolbarsDockArea : Panel
    {
        private UltraToolbarsManager manager;
        private DockedPosition dockedPosition;
        public UltraToolbarsDockArea() { AutoSize = true; AutoSizeMode = AutoSizeMode.GrowAndShrink; }

        public DockedPosition DockedPosition
        {
            get { return dockedPosition; }
            set
            {
                dockedPosition = value;
                Dock = value == DockedPosition.Top ? DockStyle.Top : value == DockedPosition.Bottom ? DockStyle.Bottom : value == DockedPosition.Left ? DockStyle.Left : value == DockedPosition.Right ? DockStyle.Right : DockStyle.None;
            }
        }

        public UltraToolbarsManager ToolbarsManager
        {
            get { return manager; }
            set { manager = value; value?.Register(this); }
        }

        internal void ClearStrips()
        {
            foreach (Control c in Controls.Cast<Control>().ToArray()) { Controls.Remove(c); if (!(c is ToolStrip) || c.Tag == null) c.Dispose(); }
        }

        internal void AddStrip(Control strip)
        {
            // Every strip docks on its own row (or its own column in a side area) in this stub, so
            // toolbars that share a DockedRow stack one after another in DockedColumn order,
            // unlike Infragistics, which lines them up side by side in that row.
            strip.Dock = dockedPosition == DockedPosition.Left ? DockStyle.Left : dockedPosition == DockedPosition.Right ? DockStyle.Right : DockStyle.Top;
            Controls.Add(strip);
            strip.BringToFront();
        }
    }
}
