// Stands in for the combo, check, date, numeric, option-set, picture and masked editors of
// Infragistics.Win.UltraWinEditors / .UltraWinMaskedEdit (Infragistics' editors) over
// ComboBox/CheckBox/DateTimePicker/NumericUpDown/RadioButton/PictureBox/MaskedTextBox.
using System;
using System.Collections;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinEditors
{
    public enum SpinButtonDisplayStyle { None, Always, OnMouseEnter, OnFocus }
    public enum NumericType { Integer, Double, Decimal }
    public enum AutoCompleteMode { Default, None, Append, Suggest, SuggestAppend }

    /// <summary>A combo editor over ComboBox; its items are value-list items (value and text), or rows of its data source.</summary>
    public class UltraComboEditor : EditorControlBase
    {
        private readonly ComboBox combo = new ComboBox { DropDownStyle = ComboBoxStyle.DropDown };
        private ValueList valueList;
        private Appearance itemAppearance;
        private bool syncing;

        public UltraComboEditor()
        {
            Host(combo);
            combo.SelectedIndexChanged += (s, e) => { if (syncing) return; SelectionChanged?.Invoke(this, EventArgs.Empty); OnValueChanged(EventArgs.Empty); };
            combo.TextChanged += (s, e) => { if (!syncing && combo.DropDownStyle == ComboBoxStyle.DropDown && combo.SelectedIndex < 0) OnValueChanged(EventArgs.Empty); };
            combo.SelectionChangeCommitted += (s, e) => SelectionChangeCommitted?.Invoke(this, EventArgs.Empty);
            combo.Format += (s, e) => { if (e.ListItem is ValueListItem item) e.Value = item.DisplayText; };
        }

        public event EventHandler SelectionChanged;
        public event EventHandler SelectionChangeCommitted;

        public ComboBox ComboBox { get { return combo; } }

        /// <summary>The items (the editor's own value list).</summary>
        public ValueListItemsCollection Items { get { return ValueList.ValueListItems; } }

        public ValueList ValueList
        {
            get
            {
                if (valueList == null) { valueList = new ValueList(); valueList.ItemsChanged += (s, e) => SyncItems(); }
                return valueList;
            }
            set
            {
                valueList = value ?? new ValueList();
                valueList.ItemsChanged += (s, e) => SyncItems();
                SyncItems();
            }
        }

        private void SyncItems()
        {
            if (combo.DataSource != null) return;
            syncing = true;
            try
            {
                object selected = combo.SelectedItem;
                combo.Items.Clear();
                foreach (ValueListItem item in ValueList.ValueListItems) combo.Items.Add(item);
                if (selected != null && combo.Items.Contains(selected)) combo.SelectedItem = selected;
            }
            finally { syncing = false; }
        }

        public DropDownStyle DropDownStyle
        {
            get { return combo.DropDownStyle == ComboBoxStyle.DropDownList ? DropDownStyle.DropDownList : DropDownStyle.DropDown; }
            set { combo.DropDownStyle = value == DropDownStyle.DropDownList ? ComboBoxStyle.DropDownList : ComboBoxStyle.DropDown; }
        }

        public object DataSource
        {
            get { return combo.DataSource; }
            set { combo.DataSource = value; }
        }
        public string DisplayMember { get { return combo.DisplayMember; } set { combo.DisplayMember = value; } }
        public string ValueMember { get { return combo.ValueMember; } set { combo.ValueMember = value; } }
        /// <summary>
        /// AutoCompleteMode and AutoComplete are only stored here, so typing never completes text
        /// from the items, unlike the library's combo editor, which completes as these settings
        /// say.
        /// </summary>
        public AutoCompleteMode AutoCompleteMode { get; set; }
        public bool AutoComplete { get; set; }
        /// <summary>
        /// The appearance is kept but never applied to the drop-down items here, whereas the
        /// library's combo editor draws its items with it.
        /// </summary>
        public Appearance ItemAppearance { get { return itemAppearance ?? (itemAppearance = new Appearance()); } set { itemAppearance = value; } }
        public int MaxDropDownItems { get { return combo.MaxDropDownItems; } set { combo.MaxDropDownItems = Math.Max(1, value); } }
        public string SelectedText { get { return combo.SelectedText; } set { combo.SelectedText = value; } }
        public bool IsDroppedDown { get { return combo.DroppedDown; } }

        public int SelectedIndex
        {
            get { return combo.SelectedIndex; }
            set { combo.SelectedIndex = value; }
        }

        /// <summary>The selected value-list item (for a data source, a ValueListItem of the selected row).</summary>
        public ValueListItem SelectedItem
        {
            get
            {
                object item = combo.SelectedItem;
                if (item == null) return null;
                if (item is ValueListItem v) return v;
                return new ValueListItem(combo.SelectedValue, combo.GetItemText(item)) { ListObject = item };
            }
            set
            {
                if (value == null) { combo.SelectedIndex = -1; return; }
                if (combo.DataSource == null) combo.SelectedItem = value;
                else combo.SelectedValue = value.DataValue;
            }
        }

        /// <summary>The data value of the selected item; setting it selects the item with that value, or shows the text.</summary>
        public object Value
        {
            get
            {
                if (combo.DataSource != null) return combo.SelectedValue;
                if (combo.SelectedItem is ValueListItem v) return v.DataValue;
                return string.IsNullOrEmpty(combo.Text) ? null : combo.Text;
            }
            set
            {
                if (combo.DataSource != null) { combo.SelectedValue = value ?? DBNull.Value; return; }
                ValueListItem item = value == null || value is DBNull ? null : ValueList.FindByDataValue(value);
                if (item != null) combo.SelectedItem = item;
                else { combo.SelectedIndex = -1; if (combo.DropDownStyle == ComboBoxStyle.DropDown) combo.Text = value == null || value is DBNull ? string.Empty : Convert.ToString(value); }
            }
        }
    }

    /// <summary>A check box editor over CheckBox.</summary>
    public partial class UltraCheckEditor : CheckBox, ISupportInitialize
    {
        private Appearance appearance;
        public UltraCheckEditor() { CheckedChanged += (s, e) => CheckedValueChanged?.Invoke(this, e); }
        public event EventHandler CheckedValueChanged;
        public Appearance Appearance { get { return appearance ?? (appearance = new Appearance()); } set { appearance = value; appearance?.ApplyTo(this); } }
        public Color BackColorInternal { get { return BackColor; } set { BackColor = value; } }
        public bool UseAppStyling { get; set; } = true;
        public bool UseOsThemes { get; set; }
        public EmbeddableElementDisplayStyle DisplayStyle { get; set; }
        public void BeginInit() { }
        public void EndInit() { appearance?.ApplyTo(this); }
    }

    /// <summary>A date editor over DateTimePicker; Value may be null (the check box of the picker is then cleared).</summary>
    public class UltraDateTimeEditor : EditorControlBase
    {
        private readonly DateTimePicker picker = new DateTimePicker { Format = DateTimePickerFormat.Short, ShowCheckBox = false };
        private bool isNull;
        private string maskInput;

        public UltraDateTimeEditor()
        {
            Host(picker);
            picker.ValueChanged += (s, e) => { if (picker.ShowCheckBox) isNull = !picker.Checked; else isNull = false; OnValueChanged(e); };
        }

        public DateTimePicker Picker { get { return picker; } }

        public object Value
        {
            get { return isNull ? null : (object)picker.Value; }
            set
            {
                if (value == null || value is DBNull) { isNull = true; picker.ShowCheckBox = true; picker.Checked = false; OnValueChanged(EventArgs.Empty); return; }
                DateTime d = Convert.ToDateTime(value);
                if (d < picker.MinDate) d = picker.MinDate;
                if (d > picker.MaxDate) d = picker.MaxDate;
                isNull = false;
                if (picker.ShowCheckBox) picker.Checked = true;
                picker.Value = d;
            }
        }

        public DateTime DateTime { get { return picker.Value; } set { Value = value; } }
        public DateTime MinDate { get { return picker.MinDate; } set { picker.MinDate = value; } }
        public DateTime MaxDate { get { return picker.MaxDate; } set { picker.MaxDate = value; } }
        public bool IsDateValid { get { return !isNull; } }

        /// <summary>The input mask; masks with hour digits show the time too.</summary>
        public string MaskInput
        {
            get { return maskInput; }
            set
            {
                maskInput = value;
                bool time = value != null && (value.Contains("hh") || value.Contains("HH") || value.Contains("{time}") || value.Contains("{LOC}hh"));
                bool date = value == null || value.Contains("mm/dd") || value.Contains("yyyy") || value.Contains("{date}") || value.Contains("dd");
                if (time && date) { picker.Format = DateTimePickerFormat.Custom; picker.CustomFormat = "MM/dd/yyyy hh:mm tt"; }
                else if (time) { picker.Format = DateTimePickerFormat.Time; picker.ShowUpDown = true; }
                else picker.Format = DateTimePickerFormat.Short;
            }
        }

        public string FormatString { get { return picker.CustomFormat; } set { picker.Format = DateTimePickerFormat.Custom; picker.CustomFormat = value; } }
    }

    /// <summary>A numeric editor over NumericUpDown.</summary>
    public class UltraNumericEditor : EditorControlBase
    {
        private readonly NumericUpDown upDown = new NumericUpDown { Minimum = int.MinValue, Maximum = int.MaxValue };
        private NumericType numericType;

        public UltraNumericEditor()
        {
            Host(upDown);
            upDown.ValueChanged += (s, e) => OnValueChanged(e);
        }

        public NumericUpDown UpDown { get { return upDown; } }

        public object Value
        {
            get { return numericType == NumericType.Integer ? (object)(int)upDown.Value : numericType == NumericType.Double ? (object)(double)upDown.Value : upDown.Value; }
            set { upDown.Value = value == null || value is DBNull ? 0 : Math.Max(upDown.Minimum, Math.Min(upDown.Maximum, Convert.ToDecimal(value))); }
        }

        public object MinValue { get { return upDown.Minimum; } set { upDown.Minimum = Convert.ToDecimal(value); } }
        public object MaxValue { get { return upDown.Maximum; } set { upDown.Maximum = Convert.ToDecimal(value); } }
        public NumericType NumericType
        {
            get { return numericType; }
            set { numericType = value; upDown.DecimalPlaces = value == NumericType.Integer ? 0 : Math.Max(upDown.DecimalPlaces, 2); }
        }
        /// <summary>
        /// SpinButtonDisplayStyle, FormatString and MaskInput are only stored here: the
        /// NumericUpDown always shows its spin buttons and its own number text, while the library's
        /// editor shows its spin buttons and formats and masks the value as these say.
        /// </summary>
        public SpinButtonDisplayStyle SpinButtonDisplayStyle { get; set; }
        public string FormatString { get; set; }
        public string MaskInput { get; set; }
        public int SpinIncrement { get { return (int)upDown.Increment; } set { upDown.Increment = value; } }
        public void SelectAll() { upDown.Select(0, upDown.Text.Length); }
    }

    /// <summary>A set of option buttons over RadioButtons; Value is the data value of the checked item.</summary>
    public class UltraOptionSet : EditorControlBase
    {
        private readonly FlowLayoutPanel panel = new FlowLayoutPanel { FlowDirection = FlowDirection.TopDown, WrapContents = false, AutoScroll = true };
        private ValueList valueList;
        private int checkedIndex = -1;
        private bool syncing;

        public UltraOptionSet()
        {
            Host(panel);
        }

        public ValueListItemsCollection Items { get { return ValueList.ValueListItems; } }

        public ValueList ValueList
        {
            get
            {
                if (valueList == null) { valueList = new ValueList(); valueList.ItemsChanged += OnItemsChanged; }
                return valueList;
            }
            set
            {
                if (valueList != null) valueList.ItemsChanged -= OnItemsChanged;
                valueList = value;
                if (valueList != null) valueList.ItemsChanged += OnItemsChanged;
                checkedIndex = -1;
                Sync();
            }
        }

        private void OnItemsChanged(object sender, EventArgs e) { Sync(); }

        /// <summary>The control's element: one child for the item area, holding an element per option button (its bounds).</summary>
        public UIElement UIElement
        {
            get
            {
                UIElement control = new UIElement(null, ClientRectangle, this) { Control = this };
                UIElement area = new UIElement(control, panel.Bounds, ValueList);
                foreach (Control button in panel.Controls)
                    new UIElement(area, new Rectangle(panel.Left + button.Left, panel.Top + button.Top, button.Width, button.Height), button.Text);
                return control;
            }
        }

        public Color BackColorInternal { get { return BackColor; } set { BackColor = value; panel.BackColor = value; } }
        public int ItemSpacingVertical { get { return panel.Padding.Top; } set { panel.Padding = new Padding(0, value, 0, 0); } }
        /// <summary>
        /// GlyphInfo is only stored here, so the buttons keep the standard radio glyph, unlike the
        /// library's option set, which draws its glyphs from it.
        /// </summary>
        public object GlyphInfo { get; set; }

        private void Sync()
        {
            syncing = true;
            try
            {
                panel.Controls.Clear();
                for (int i = 0; i < ValueList.ValueListItems.Count; i++)
                {
                    int index = i;
                    RadioButton rb = new RadioButton { Text = ValueList.ValueListItems[i].DisplayText, AutoSize = true, Checked = i == checkedIndex, Margin = new Padding(3, 1, 3, 1) };
                    rb.CheckedChanged += (s, e) => { if (!syncing && rb.Checked) CheckedIndex = index; };
                    panel.Controls.Add(rb);
                }
            }
            finally { syncing = false; }
        }

        public int CheckedIndex
        {
            get { return checkedIndex; }
            set
            {
                int index = value >= -1 && value < ValueList.ValueListItems.Count ? value : -1;
                if (index == checkedIndex) return;
                checkedIndex = index;
                syncing = true;
                try { for (int i = 0; i < panel.Controls.Count; i++) ((RadioButton)panel.Controls[i]).Checked = i == index; }
                finally { syncing = false; }
                OnValueChanged(EventArgs.Empty);
            }
        }

        public ValueListItem CheckedItem
        {
            get { return checkedIndex >= 0 ? ValueList.ValueListItems[checkedIndex] : null; }
            set { CheckedIndex = value == null ? -1 : ValueList.ValueListItems.IndexOf(value); }
        }

        public object Value
        {
            get { return CheckedItem?.DataValue; }
            set { ValueListItem item = value == null ? null : ValueList.FindByDataValue(value); CheckedIndex = item == null ? -1 : ValueList.ValueListItems.IndexOf(item); }
        }
    }

    /// <summary>A picture box with an appearance, over PictureBox.</summary>
    public partial class UltraPictureBox : PictureBox, ISupportInitialize
    {
        /// <summary>
        /// BorderShadowColor and BorderStyle are only stored here and no border is drawn from them,
        /// unlike the library's picture box, which draws its border with them.
        /// </summary>
        public Color BorderShadowColor { get; set; }
        public new UIElementBorderStyle BorderStyle { get; set; }
        public bool AutoSize { get { return SizeMode == PictureBoxSizeMode.AutoSize; } set { SizeMode = value ? PictureBoxSizeMode.AutoSize : PictureBoxSizeMode.Zoom; } }
        public void BeginInit() { }
        public void EndInit() { }
    }

    /// <summary>Settings the grid gives an editor it hosts.</summary>
    public class DefaultEditorOwnerSettings
    {
        public IValueList ValueList { get; set; }
        public Type DataType { get; set; }
        public string MaskInput { get; set; }
        public string Format { get; set; }
        public int MaxLength { get; set; }
    }

    /// <summary>The owner of an editor that a grid column uses; carries its settings.</summary>
    public class DefaultEditorOwner
    {
        public DefaultEditorOwner() : this(new DefaultEditorOwnerSettings()) { }
        public DefaultEditorOwner(DefaultEditorOwnerSettings settings) { Settings = settings; }
        public DefaultEditorOwnerSettings Settings { get; }
    }

    public delegate void BeforeEditorButtonDropDownEventHandler(object sender, BeforeEditorButtonDropDownEventArgs e);

    public class BeforeEditorButtonDropDownEventArgs : CancelEventArgs
    {
        public BeforeEditorButtonDropDownEventArgs(DropDownEditorButton button, object context) { Button = button; Context = context; }
        public DropDownEditorButton Button { get; }
        public object Context { get; }
    }
}

namespace Infragistics.Win.UltraWinMaskedEdit
{
    public enum MaskMode { Raw, IncludeLiterals, IncludePromptChars, IncludeBoth, IncludeLiteralsWithPadding }

    /// <summary>A masked editor over MaskedTextBox; the mask uses # for digits.</summary>
    public class UltraMaskedEdit : Infragistics.Win.UltraWinEditors.EditorControlBase
    {
        private readonly MaskedTextBox box = new MaskedTextBox();
        private string inputMask;

        public UltraMaskedEdit()
        {
            Host(box);
            box.TextChanged += (s, e) => OnValueChanged(e);
        }

        public string InputMask
        {
            get { return inputMask; }
            set { inputMask = value; box.Mask = (value ?? string.Empty).Replace('#', '0').Replace('n', '9'); }
        }

        /// <summary>
        /// DisplayMode and ClipMode are only stored here, so the box shows and copies its text as
        /// MaskedTextBox does, whereas the library uses them for the shown text and for the
        /// clipboard; only DataMode takes effect, through Value and GetText.
        /// </summary>
        public MaskMode DataMode { get; set; }
        public MaskMode DisplayMode { get; set; }
        public MaskMode ClipMode { get; set; }
        public char PromptChar { get { return box.PromptChar; } set { box.PromptChar = value; } }
        public object Value { get { return GetText(DataMode); } set { box.Text = value == null || value is DBNull ? string.Empty : Convert.ToString(value); } }

        /// <summary>The text with or without the mask's literals and prompt characters.</summary>
        public string GetText(MaskMode mode)
        {
            MaskFormat format = mode == MaskMode.Raw ? MaskFormat.ExcludePromptAndLiterals
                : mode == MaskMode.IncludeLiterals || mode == MaskMode.IncludeLiteralsWithPadding ? MaskFormat.IncludeLiterals
                : mode == MaskMode.IncludePromptChars ? MaskFormat.IncludePrompt : MaskFormat.IncludePromptAndLiterals;
            MaskFormat old = box.TextMaskFormat;
            box.TextMaskFormat = format;
            string text = box.Text;
            box.TextMaskFormat = old;
            return text;
        }
    }
}
