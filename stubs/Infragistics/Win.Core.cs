// Stands in for Infragistics.Win (Infragistics' shared WinForms layer): appearances, the common
// enums, value lists and the UI element tree that hit testing returns.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Infragistics.Shared;

namespace Infragistics.Win
{
    /// <summary>
    /// Lets the program's forms build and run on the plain WinForms layer. It provides the shared
    /// enums and appearances that copy colours, font, alignment and cursor onto standard controls
    /// and DataGridView cell styles. Value lists look entries up by data value or display text,
    /// keep a selected index and drop down as a ListBox through DropDownManager, reporting picks
    /// and close-up to the owner that called Activate. UIElement builds a tree of rectangles that
    /// carry context objects, for hit testing and for context lookup up through parents. The theme,
    /// colour-scheme and style classes only hold static events and raise them.
    /// </summary>
    public enum DefaultableBoolean { Default, True, False }
    public enum HAlign { Default, Left, Center, Right }
    public enum VAlign { Default, Top, Middle, Bottom }
    public enum GradientStyle { Default, None, Vertical, Horizontal, BackwardDiagonal, ForwardDiagonal, Elliptical, Rectangular, Circular, GlassTop37, GlassTop50, GlassTop20Bright, GlassTop37Bright, GlassTop50Bright, GlassBottom20, GlassBottom37, GlassBottom50, VerticalBump, HorizontalBump, VerticalWithGlassTop50, VerticalWithGlassBottom50, VerticalWithGlassLeft50, VerticalWithGlassRight50, HorizontalWithGlassTop50, HorizontalWithGlassBottom50, HorizontalWithGlassLeft50, HorizontalWithGlassRight50 }
    public enum GradientAlignment { Default, Element, Client, Form, Container }
    public enum UIElementBorderStyle { Default, None, Dotted, Dashed, Solid, Inset, Raised, InsetSoft, RaisedSoft, Rounded1, Rounded1Etched, Rounded3, Rounded4, Rounded4Thick, TwoColor, WindowsVista, Etched }
    public enum UIElementButtonStyle { Default, Button, Button3D, Flat, Borderless, Office2003ToolbarButton, Office2007RibbonButton, Office2010Button, PopupBorderless, PopupSoft, Button3DOld, OfficeXPToolbarButton, ScenicRibbonButton, VisualStudio2005Button, VisualStudio2005Toolbox, WindowsVistaButton, WindowsVistaToolbarButton, WindowsXPCommandButton, ButtonSoft, ButtonSoftExtended, Office2003Button, Office2010BackstageButton, Office2010ButtonSeriesCommandButton, Office2010CommandLink, OfficeXPButton, VistaButton, VisualStudio2005Toolbar, WindowsVista, WindowsVistaCommand }
    public enum TextTrimming { Default, None, Character, Word, EllipsisCharacter, EllipsisWord, EllipsisPath }
    public enum HeaderStyle { Default, Standard, WindowsXPCommand, XPThemed, WindowsVista }
    public enum ToolTipImage { Default, None, Info, Warning, Error, Question, Custom }
    public enum ToolTipTextStyle { Default, Raw, Formatted, OfficeFooter }
    public enum EmbeddableElementDisplayStyle { Default, Standard, Office2000, OfficeXP, Office2003, VisualStudio2005, Office2007, WindowsVista, ScenicRibbon, Office2010, Office2013 }
    public enum ButtonDisplayStyle { Always, Never, OnMouseEnter, OnMouseEnterOrFocus, OnFocus }
    public enum DropDownStyle { Default, DropDown, DropDownList }
    public enum ValueListDisplayStyle { Default, DisplayText, DisplayTextAndPicture, Picture, DataValue, DisplayTextAndDataValue }
    public enum SortStyle { None, Ascending, Descending, AscendingByValue, DescendingByValue }
    public enum Alpha { Default, Opaque, Transparent, UseAlphaLevel }

    /// <summary>Font settings of an appearance; applied on top of the control's font.</summary>
    [Serializable]
    public class FontData : SubObjectBase
    {
        public string Name { get; set; }
        public float SizeInPoints { get; set; }
        public DefaultableBoolean Bold { get; set; }
        public DefaultableBoolean Italic { get; set; }
        public DefaultableBoolean Underline { get; set; }
        public DefaultableBoolean Strikeout { get; set; }
        public string BoldAsString { get { return Bold.ToString(); } set { Bold = (DefaultableBoolean)Enum.Parse(typeof(DefaultableBoolean), value, true); } }

        public bool HasSettings
        {
            get { return !string.IsNullOrEmpty(Name) || SizeInPoints > 0 || Bold != DefaultableBoolean.Default || Italic != DefaultableBoolean.Default || Underline != DefaultableBoolean.Default || Strikeout != DefaultableBoolean.Default; }
        }

        /// <summary>The font these settings make out of a base font.</summary>
        public Font Apply(Font baseFont)
        {
            if (!HasSettings || baseFont == null) return baseFont;
            FontStyle style = baseFont.Style;
            style = Set(style, FontStyle.Bold, Bold);
            style = Set(style, FontStyle.Italic, Italic);
            style = Set(style, FontStyle.Underline, Underline);
            style = Set(style, FontStyle.Strikeout, Strikeout);
            return new Font(string.IsNullOrEmpty(Name) ? baseFont.FontFamily.Name : Name, SizeInPoints > 0 ? SizeInPoints : baseFont.SizeInPoints, style);
        }

        private static FontStyle Set(FontStyle style, FontStyle flag, DefaultableBoolean value)
        {
            if (value == DefaultableBoolean.True) return style | flag;
            if (value == DefaultableBoolean.False) return style & ~flag;
            return style;
        }

        public void Reset() { Name = null; SizeInPoints = 0; Bold = Italic = Underline = Strikeout = DefaultableBoolean.Default; }
    }

    /// <summary>
    /// Colours, font, image and alignment of an element. The stand-in controls apply what a
    /// standard control can show (colours, font, alignment, image).
    /// </summary>
    [Serializable]
    public partial class Appearance : AppearanceBase
    {
        private Color backColor = Color.Empty, foreColor = Color.Empty;
        private FontData fontData;

        public Appearance() { }
        public Appearance(string key) : base(key) { }

        public Color BackColor { get { return backColor; } set { backColor = value; NotifyPropChange("BackColor"); } }
        public Color ForeColor { get { return foreColor; } set { foreColor = value; NotifyPropChange("ForeColor"); } }
        public Color BackColor2 { get; set; } = Color.Empty;
        public Color BorderColor { get; set; } = Color.Empty;
        public Color BackColorDisabled { get; set; } = Color.Empty;
        public Color ForeColorDisabled { get; set; } = Color.Empty;
        public Alpha BackColorAlpha { get; set; }
        public Alpha BorderAlpha { get; set; }
        public Alpha ThemedElementAlpha { get; set; }
        public GradientStyle BackGradientStyle { get; set; }
        public GradientAlignment BackGradientAlignment { get; set; }
        public FontData FontData { get { return fontData ?? (fontData = new FontData()); } }
        public object Image { get; set; }
        public HAlign ImageHAlign { get; set; }
        public VAlign ImageVAlign { get; set; }
        public HAlign TextHAlign { get; set; }
        public VAlign TextVAlign { get; set; }
        public string TextHAlignAsString { get { return TextHAlign.ToString(); } set { TextHAlign = (HAlign)Enum.Parse(typeof(HAlign), value, true); } }
        public string TextVAlignAsString { get { return TextVAlign.ToString(); } set { TextVAlign = (VAlign)Enum.Parse(typeof(VAlign), value, true); } }
        public TextTrimming TextTrimming { get; set; }
        public Cursor Cursor { get; set; }

        /// <summary>Copies every setting made on this appearance onto another one.</summary>
        public void MergeData(Appearance target)
        {
            if (target == null) return;
            if (!backColor.IsEmpty) target.BackColor = backColor;
            if (!foreColor.IsEmpty) target.ForeColor = foreColor;
            if (!BackColor2.IsEmpty) target.BackColor2 = BackColor2;
            if (!BorderColor.IsEmpty) target.BorderColor = BorderColor;
            if (Image != null) target.Image = Image;
            if (TextHAlign != HAlign.Default) target.TextHAlign = TextHAlign;
            if (TextVAlign != VAlign.Default) target.TextVAlign = TextVAlign;
            if (fontData != null && fontData.HasSettings)
            {
                if (!string.IsNullOrEmpty(fontData.Name)) target.FontData.Name = fontData.Name;
                if (fontData.SizeInPoints > 0) target.FontData.SizeInPoints = fontData.SizeInPoints;
                if (fontData.Bold != DefaultableBoolean.Default) target.FontData.Bold = fontData.Bold;
                if (fontData.Italic != DefaultableBoolean.Default) target.FontData.Italic = fontData.Italic;
                if (fontData.Underline != DefaultableBoolean.Default) target.FontData.Underline = fontData.Underline;
                if (fontData.Strikeout != DefaultableBoolean.Default) target.FontData.Strikeout = fontData.Strikeout;
            }
        }

        /// <summary>Fills the resolved data with this appearance's values for the flags still asked for, clearing those flags.</summary>
        public void MergeData(ref AppearanceData appData, ref AppearancePropFlags flags)
        {
            AppearanceData.Merge(ref appData, this, ref flags);
        }

        /// <summary>
        /// Clears only back and fore colours, BackColor2, BorderColor, image, text alignment and
        /// font. The disabled colours, alphas, gradient, image alignment, TextTrimming and Cursor
        /// keep their values, whereas the Infragistics Reset returns every property of the
        /// appearance to its default.
        /// </summary>
        public void Reset()
        {
            backColor = foreColor = Color.Empty;
            BackColor2 = BorderColor = Color.Empty;
            Image = null;
            TextHAlign = HAlign.Default; TextVAlign = VAlign.Default;
            fontData?.Reset();
            NotifyPropChange("Reset");
        }

        /// <summary>
        /// Builds the copy through MergeData, so the copy has only the settings that MergeData
        /// carries and none of the others, unlike the Infragistics Clone, which copies all of the
        /// appearance's settings.
        /// </summary>
        public Appearance Clone()
        {
            Appearance copy = new Appearance(Key);
            MergeData(copy);
            return copy;
        }

        /// <summary>Applies the settings a standard control can show to a control.</summary>
        public void ApplyTo(Control control)
        {
            if (control == null) return;
            if (!backColor.IsEmpty) control.BackColor = backColor;
            if (!foreColor.IsEmpty) control.ForeColor = foreColor;
            if (fontData != null && fontData.HasSettings) control.Font = fontData.Apply(control.Font);
            if (Cursor != null) control.Cursor = Cursor;
        }

        /// <summary>Applies the settings to a grid cell style.</summary>
        public void ApplyTo(DataGridViewCellStyle style, Font baseFont)
        {
            if (style == null) return;
            if (!backColor.IsEmpty) style.BackColor = backColor;
            if (!foreColor.IsEmpty) style.ForeColor = foreColor;
            if (fontData != null && fontData.HasSettings) style.Font = fontData.Apply(style.Font ?? baseFont);
            if (TextHAlign != HAlign.Default) style.Alignment = ToContentAlignment(TextHAlign, TextVAlign);
        }

        public static DataGridViewContentAlignment ToContentAlignment(HAlign h, VAlign v)
        {
            int col = h == HAlign.Center ? 1 : h == HAlign.Right ? 2 : 0;
            int row = v == VAlign.Top ? 0 : v == VAlign.Bottom ? 2 : 1;
            DataGridViewContentAlignment[] all =
            {
                DataGridViewContentAlignment.TopLeft, DataGridViewContentAlignment.TopCenter, DataGridViewContentAlignment.TopRight,
                DataGridViewContentAlignment.MiddleLeft, DataGridViewContentAlignment.MiddleCenter, DataGridViewContentAlignment.MiddleRight,
                DataGridViewContentAlignment.BottomLeft, DataGridViewContentAlignment.BottomCenter, DataGridViewContentAlignment.BottomRight
            };
            return all[row * 3 + col];
        }

        public static ContentAlignment ToAlignment(HAlign h, VAlign v)
        {
            return (ContentAlignment)(int)ToContentAlignment(h, v);
        }
    }

    /// <summary>Named appearances of a control.</summary>
    public class AppearancesCollection : KeyedSubObjectsCollectionBase<Appearance>
    {
        public Appearance Add(string key)
        {
            Appearance appearance = new Appearance(key);
            InternalAdd(appearance);
            return appearance;
        }
        public int Add(Appearance appearance) { InternalAdd(appearance); return Count - 1; }
        public void Remove(Appearance appearance) { InternalRemove(appearance); }
        public void Clear() { InternalClear(); }
    }

    /// <summary>One entry of a value list: a stored value and the text shown for it.</summary>
    [Serializable]
    public class ValueListItem : KeyedSubObjectBase
    {
        private Appearance appearance;
        public ValueListItem() { }
        public ValueListItem(object dataValue) { DataValue = dataValue; }
        public ValueListItem(object dataValue, string displayText) { DataValue = dataValue; DisplayText = displayText; }
        public object DataValue { get; set; }
        private string displayText;
        public string DisplayText { get { return displayText ?? DataValue?.ToString(); } set { displayText = value; } }
        public Appearance Appearance { get { return appearance ?? (appearance = new Appearance()); } set { appearance = value; } }
        public object ListObject { get; set; }
        public override string ToString() { return DisplayText; }
    }

    public class ValueListItemsCollection : KeyedSubObjectsCollectionBase<ValueListItem>
    {
        private readonly ValueList owner;
        internal ValueListItemsCollection(ValueList owner) { this.owner = owner; }
        public ValueListItem Add(object dataValue) { return Add(new ValueListItem(dataValue)); }
        public ValueListItem Add(object dataValue, string displayText) { return Add(new ValueListItem(dataValue, displayText)); }
        public ValueListItem Add(string key, object dataValue, string displayText) { ValueListItem item = new ValueListItem(dataValue, displayText) { Key = key }; return Add(item); }
        public ValueListItem Add(ValueListItem item) { InternalAdd(item); return item; }
        public void Remove(ValueListItem item) { InternalRemove(item); }
        public void RemoveAt(int index) { InternalRemove(items[index]); }
        public void Clear() { InternalClear(); }
        public void Insert(int index, ValueListItem item) { items.Insert(index, item); OnItemAdded(item); }
        public ValueListItem Insert(int index, object dataValue, string displayText) { ValueListItem item = new ValueListItem(dataValue, displayText); Insert(index, item); return item; }
        public void AddRange(ValueListItem[] items) { foreach (ValueListItem item in items) Add(item); }
        protected override void OnItemAdded(ValueListItem item) { base.OnItemAdded(item); owner?.OnItemsChanged(); }
        protected override void OnItemRemoved(ValueListItem item) { base.OnItemRemoved(item); owner?.OnItemsChanged(); }
    }

    /// <summary>A list of values with display texts; grid columns and combo editors show and pick from it.</summary>
    [Serializable]
    public partial class ValueList : KeyedSubObjectBase, IValueList
    {
        private ValueListItemsCollection valueListItems;
        private Appearance appearance;
        public ValueList() { }
        public ValueList(int id) { }
        public ValueList(string key) : base(key) { }

        public ValueListItemsCollection ValueListItems { get { return valueListItems ?? (valueListItems = new ValueListItemsCollection(this)); } }
        public ValueListDisplayStyle DisplayStyle { get; set; }
        public SortStyle SortStyle { get; set; }
        public int SelectedIndex { get; set; } = -1;
        public ValueListItem SelectedItem { get { return SelectedIndex >= 0 && SelectedIndex < ValueListItems.Count ? ValueListItems[SelectedIndex] : null; } }
        public int MaxDropDownItems { get; set; } = 8;
        public Appearance Appearance { get { return appearance ?? (appearance = new Appearance()); } set { appearance = value; } }

        internal event EventHandler ItemsChanged;
        internal void OnItemsChanged()
        {
            ItemsChanged?.Invoke(this, EventArgs.Empty);
            ListChanged?.Invoke(this, new ValueListChangedEventArgs(ValueListChangeType.Reset));
        }

        /// <summary>The item whose value equals dataValue, or null.</summary>
        public ValueListItem FindByDataValue(object dataValue)
        {
            foreach (ValueListItem item in ValueListItems)
                if (Equals(item.DataValue, dataValue) || (item.DataValue != null && dataValue != null && item.DataValue.ToString() == dataValue.ToString())) return item;
            return null;
        }

        public string GetText(object dataValue, ref int index)
        {
            ValueListItem item = FindByDataValue(dataValue);
            index = item == null ? -1 : ValueListItems.IndexOf(item);
            return item?.DisplayText;
        }

        public object GetValue(string text, ref int index)
        {
            for (int i = 0; i < ValueListItems.Count; i++)
                if (string.Equals(ValueListItems[i].DisplayText, text, StringComparison.OrdinalIgnoreCase)) { index = i; return ValueListItems[i].DataValue; }
            index = -1;
            return null;
        }

        public object GetValue(string text, ref int index, int beginAtIndex, bool partial)
        {
            for (int i = Math.Max(0, beginAtIndex); i < ValueListItems.Count; i++)
            {
                string shown = ValueListItems[i].DisplayText ?? string.Empty;
                bool match = partial ? shown.StartsWith(text ?? string.Empty, StringComparison.CurrentCultureIgnoreCase)
                                     : string.Equals(shown, text, StringComparison.OrdinalIgnoreCase);
                if (match) { index = i; return ValueListItems[i].DataValue; }
            }
            index = -1;
            return null;
        }

        public string GetText(int index) { return index >= 0 && index < ValueListItems.Count ? ValueListItems[index].DisplayText : null; }
        public object GetValue(int index) { return index >= 0 && index < ValueListItems.Count ? ValueListItems[index].DataValue : null; }
        public int ItemCount { get { return ValueListItems.Count; } }
        public event ValueListChangedEventHandler ListChanged;

        // The editor or cell that currently owns the list; it is told of selections and close-up.
        private IValueListOwner owner;

        public void Activate(IValueListOwner owner)
        {
            if (this.owner == owner) return;
            if (this.owner != null && IsDroppedDown) CloseUp();
            this.owner = owner;
        }

        public void DeActivate(IValueListOwner owner)
        {
            if (this.owner != owner) return;
            if (IsDroppedDown) CloseUp();
            this.owner = null;
        }

        public bool IsDroppedDown { get { return DropDownManager.IsDroppedDown(this); } }

        /// <summary>Shows the items in a list box below the edit area; a click or Enter picks the item and closes the list.</summary>
        public bool DropDown(Rectangle editAreaInScreenCoords, int index, string text)
        {
            ListBox list = new ListBox { IntegralHeight = false, BorderStyle = BorderStyle.FixedSingle };
            foreach (ValueListItem item in ValueListItems) list.Items.Add(item.DisplayText ?? string.Empty);
            if (index < 0 && text != null) GetValue(text, ref index);
            if (index >= 0 && index < list.Items.Count) list.SelectedIndex = index;
            int rows = Math.Max(1, Math.Min(MaxDropDownItems, Math.Max(1, list.Items.Count)));
            // Mono's list box lays its rows out taller, once shown, than the ItemHeight it gives before (18 for 14): a row it can't show whole is not shown, and picking it throws.
            Size size = new Size(Math.Max(editAreaInScreenCoords.Width, 60), rows * (list.ItemHeight + 4) + 4);
            EventHandler commit = (s, e) =>
            {
                if (list.SelectedIndex < 0) return;
                SelectedItemIndex = list.SelectedIndex;
                owner?.OnSelectionChangeCommitted();
                CloseUp();
            };
            list.Click += commit;
            list.KeyDown += (s, e) => { if (e.KeyCode == Keys.Enter) commit(s, e); else if (e.KeyCode == Keys.Escape) CloseUp(); };
            return DropDownManager.DropDown(this, list, owner?.EditControl, (s, e) => owner?.OnCloseUp(), editAreaInScreenCoords, size, new Point(editAreaInScreenCoords.Left, editAreaInScreenCoords.Bottom), true);
        }

        public void CloseUp()
        {
            if (!IsDroppedDown) return;
            DropDownManager.CloseDropDown(this);
            owner?.OnCloseUp();
        }

        public int SelectedItemIndex
        {
            get { return SelectedIndex; }
            set
            {
                int index = ValueListItems.Count == 0 ? -1 : Math.Max(-1, Math.Min(value, ValueListItems.Count - 1));
                if (index == SelectedIndex) return;
                SelectedIndex = index;
                owner?.OnSelectedItemChanged();
            }
        }

        public void MoveFirstItemLastItem(bool last) { if (ValueListItems.Count > 0) SelectedItemIndex = last ? ValueListItems.Count - 1 : 0; }
        public void MoveNextItemPreviousItem(bool previous) { if (ValueListItems.Count > 0) SelectedItemIndex = Math.Max(0, SelectedIndex + (previous ? -1 : 1)); }
        public void ScrollPageUpPageDown(bool pageUp) { if (ValueListItems.Count > 0) SelectedItemIndex = Math.Max(0, SelectedIndex + (pageUp ? -MaxDropDownItems : MaxDropDownItems)); }

        public bool ShouldDisplayImage { get { return DisplayStyle == ValueListDisplayStyle.Picture || DisplayStyle == ValueListDisplayStyle.DisplayTextAndPicture; } }
        public bool ShouldDisplayText { get { return DisplayStyle != ValueListDisplayStyle.Picture; } }
        public bool SortByValue { get { return SortStyle == SortStyle.AscendingByValue || SortStyle == SortStyle.DescendingByValue; } }

        public void ResolveItemAppearance(int itemIndex, ref AppearanceData appData, ref AppearancePropFlags flags, AppStyling.ComponentRole componentRole)
        {
            if (itemIndex >= 0 && itemIndex < ValueListItems.Count) AppearanceData.Merge(ref appData, ValueListItems[itemIndex].Appearance, ref flags);
            AppearanceData.Merge(ref appData, appearance, ref flags);
        }

        public ValueList Clone()
        {
            ValueList copy = new ValueList(Key) { DisplayStyle = DisplayStyle, SortStyle = SortStyle };
            foreach (ValueListItem item in ValueListItems) copy.ValueListItems.Add(new ValueListItem(item.DataValue, item.DisplayText) { Key = item.Key, Tag = item.Tag });
            return copy;
        }
    }

    public class ValueListsCollection : KeyedSubObjectsCollectionBase<ValueList>
    {
        public ValueList Add(string key) { ValueList list = new ValueList(key); InternalAdd(list); return list; }
        public ValueList Add(ValueList list) { InternalAdd(list); return list; }
        public void Remove(ValueList list) { InternalRemove(list); }
        public void Remove(string key) { if (Exists(key)) InternalRemove(this[key]); }
        public void Clear() { InternalClear(); }
    }

    /// <summary>
    /// One element of a control's element tree: a rectangle with a context (the row, column,
    /// cell... it shows), its parent and its children. Hit tests return the innermost element.
    /// </summary>
    public partial class UIElement : IDisposable
    {
        private UIElementsCollection childElementsCollection;
        private readonly List<object> contexts = new List<object>();

        public UIElement(UIElement parent) { Parent = parent; }
        public UIElement(UIElement parent, Rectangle rect, params object[] contexts) : this(parent)
        {
            Rect = rect;
            foreach (object context in contexts) if (context != null) this.contexts.Add(context);
            parent?.ChildElements.Add(this);
        }

        public UIElement Parent { get; private set; }
        public Rectangle Rect { get; set; }
        public Control Control { get; set; }
        public virtual string Text { get; set; }
        public UIElementsCollection ChildElements { get { return childElementsCollection ?? (childElementsCollection = new UIElementsCollection()); } }

        /// <summary>The element's own context of the given type or, with checkParentElements, that of the nearest parent having one.</summary>
        public object GetContext(Type type, bool checkParentElements)
        {
            for (UIElement element = this; element != null; element = checkParentElements ? element.Parent : null)
            {
                foreach (object context in element.contexts)
                    if (type == null || type.IsInstanceOfType(context)) return context;
                if (!checkParentElements) break;
            }
            return null;
        }

        public object GetContext(Type type) { return GetContext(type, false); }
        public object GetContext() { return contexts.Count > 0 ? contexts[0] : null; }

        /// <summary>The innermost element containing the point, or null.</summary>
        public virtual UIElement ElementFromPoint(Point point)
        {
            if (!Rect.Contains(point)) return null;
            if (childElementsCollection != null)
                foreach (UIElement child in childElementsCollection)
                {
                    UIElement hit = child.ElementFromPoint(point);
                    if (hit != null) return hit;
                }
            return this;
        }

        public UIElement GetAncestor(Type type)
        {
            for (UIElement element = Parent; element != null; element = element.Parent)
                if (type.IsInstanceOfType(element)) return element;
            return null;
        }

        public virtual void Dispose()
        {
            childElementsCollection?.DisposeElements();
        }
    }

    public class UIElementsCollection : IEnumerable
    {
        private readonly List<UIElement> elements = new List<UIElement>();
        public int Count { get { return elements.Count; } }
        public UIElement this[int index] { get { return elements[index]; } }
        public void Add(UIElement element) { elements.Add(element); }
        public void DisposeElements()
        {
            foreach (UIElement element in elements.ToArray()) element.Dispose();
            elements.Clear();
        }
        public IEnumerator GetEnumerator() { return elements.GetEnumerator(); }
    }

    public class UIElementEventArgs : EventArgs
    {
        public UIElementEventArgs(UIElement element) { Element = element; }
        public UIElement Element { get; }
    }

    public delegate void UIElementEventHandler(object sender, UIElementEventArgs e);

    /// <summary>An element that shows text.</summary>
    public class TextUIElement : UIElement
    {
        public TextUIElement(UIElement parent, string text) : base(parent) { Text = text; }
        public TextUIElement(UIElement parent, Rectangle rect, string text) : base(parent, rect) { Text = text; }
    }

    /// <summary>Kind of windows theming in effect; raises ThemeChanged when the system theme changes.</summary>
    public static class XPThemes
    {
        private static EventHandler themeChangedDelegate;
        static XPThemes() { Microsoft.Win32.SystemEvents.UserPreferenceChanged += (s, e) => themeChangedDelegate?.Invoke(null, EventArgs.Empty); }
        public static event EventHandler ThemeChanged { add { themeChangedDelegate += value; } remove { themeChangedDelegate -= value; } }
        public static bool ThemesSupported { get { return Application.RenderWithVisualStyles; } }
    }

    /// <summary>Colours of the Office 2007 look; raises ColorSchemeChanged when the scheme changes.</summary>
    public sealed partial class Office2007ColorTable
    {
        private static EventHandler colorSchemeChanged;
        private static Office2007ColorScheme colorScheme = Office2007ColorScheme.Blue;
        public static event EventHandler ColorSchemeChanged { add { colorSchemeChanged += value; } remove { colorSchemeChanged -= value; } }
        public static Office2007ColorScheme ColorScheme
        {
            get { return colorScheme; }
            set { if (colorScheme != value) { colorScheme = value; colorSchemeChanged?.Invoke(null, EventArgs.Empty); Office2007ColorSchemeChangedNotifier.OnColorSchemeChanged(); } }
        }
    }

    /// <summary>Tells the library's own listeners (not public) that the Office 2007 colour scheme changed.</summary>
    internal static class Office2007ColorSchemeChangedNotifier
    {
        private static EventHandler colorSchemeChanged;
        internal static event EventHandler ColorSchemeChanged { add { colorSchemeChanged += value; } remove { colorSchemeChanged -= value; } }
        internal static void OnColorSchemeChanged() { colorSchemeChanged?.Invoke(null, EventArgs.Empty); }
    }

    public enum Office2007ColorScheme { Blue, Black, Silver }

    /// <summary>Colours of the Windows Vista look; raises ColorSchemeChanged when the scheme changes.</summary>
    public static class WindowsVistaColorTable
    {
        private static EventHandler colorSchemeChanged;
        public static event EventHandler ColorSchemeChanged { add { colorSchemeChanged += value; } remove { colorSchemeChanged -= value; } }
        internal static void OnColorSchemeChanged() { colorSchemeChanged?.Invoke(null, EventArgs.Empty); }
    }
}

namespace Infragistics.Win.AppStyling
{
    /// <summary>Application-wide style library; raises StyleChanged when a library is loaded.</summary>
    public static class StyleManager
    {
        private static EventHandler styleChangedDelegate;
        public static event EventHandler StyleChanged { add { styleChangedDelegate += value; } remove { styleChangedDelegate -= value; } }
        public static string LibraryPath { get; private set; }

        /// <summary>Remembers the style library file and tells the controls the style changed.</summary>
        public static bool Load(string fileName)
        {
            if (!System.IO.File.Exists(fileName)) return false;
            LibraryPath = fileName;
            styleChangedDelegate?.Invoke(null, EventArgs.Empty);
            return true;
        }

        public static void Reset()
        {
            LibraryPath = null;
            styleChangedDelegate?.Invoke(null, EventArgs.Empty);
        }
    }
}
