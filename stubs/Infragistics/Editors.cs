// Stands in for Infragistics.Win.UltraWinEditors (Infragistics' editor controls): text, combo,
// date, numeric and check editors over TextBox/ComboBox/DateTimePicker/NumericUpDown/CheckBox,
// with editor buttons.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Infragistics.Shared;

namespace Infragistics.Win.UltraWinEditors
{
    /// <summary>A button shown at the side of an editor; clicking it raises the editor's EditorButtonClick.</summary>
    public class EditorButton : EditorButtonBase
    {
        private Appearance appearance;
        public EditorButton() { }
        public EditorButton(string key) : base(key) { }
        public Appearance Appearance { get { return appearance ?? (appearance = new Appearance()); } set { appearance = value; } }
        public UIElementButtonStyle ButtonStyle { get; set; }
        public string Text { get; set; }
        public bool Visible { get; set; } = true;
        public bool Enabled { get; set; } = true;
        public int Width { get; set; } = -1;
        internal Button Control { get; set; }
    }

    /// <summary>An editor button that drops a control down below the editor.</summary>
    public class DropDownEditorButton : EditorButton
    {
        public DropDownEditorButton() { }
        public DropDownEditorButton(string key) : base(key) { }
        public Control Control { get; set; }
    }

    public class EditorButtonsCollection : KeyedSubObjectsCollectionBase<EditorButton>
    {
        private readonly EditorControlBase editor;
        internal EditorButtonsCollection(EditorControlBase editor) { this.editor = editor; }
        public int Add(EditorButton button) { InternalAdd(button); editor.LayoutButtons(); return Count - 1; }
        public EditorButton Add(string key) { EditorButton b = new EditorButton(key); Add(b); return b; }
        public void Remove(EditorButton button) { InternalRemove(button); editor.LayoutButtons(); }
        public void Clear() { InternalClear(); editor.LayoutButtons(); }

        /// <summary>Walks the buttons in order (Current is the button as an EditorButtonBase).</summary>
        public new EditorButtonBaseEnumerator GetEnumerator() { return new EditorButtonBaseEnumerator(items); }

        public class EditorButtonBaseEnumerator : IEnumerator<EditorButtonBase>
        {
            private readonly List<EditorButton> buttons;
            private int index = -1;
            internal EditorButtonBaseEnumerator(List<EditorButton> buttons) { this.buttons = buttons; }
            public EditorButtonBase Current { get { return buttons[index]; } }
            object System.Collections.IEnumerator.Current { get { return Current; } }
            public bool MoveNext() { index++; return index < buttons.Count; }
            public void Reset() { index = -1; }
            public void Dispose() { }
        }
    }

    public class EditorButtonEventArgs : EventArgs
    {
        public EditorButtonEventArgs(EditorButton button, object context) { Button = button; Context = context; }
        public EditorButton Button { get; }
        public object Context { get; }
    }

    public delegate void EditorButtonEventHandler(object sender, EditorButtonEventArgs e);

    /// <summary>
    /// Base of the editors: a UserControl that hosts a standard edit control and its side buttons,
    /// and raises the key, mouse and value events of the inner control as its own.
    /// </summary>
    [DefaultEvent("ValueChanged")]
    public abstract class EditorControlBase : UserControl, ISupportInitialize
    {
        private EditorButtonsCollection buttonsLeft, buttonsRight;
        private Appearance appearance;
        private readonly List<Button> buttonControls = new List<Button>();

        protected EditorControlBase() { Size = new Size(100, 21); }

        /// <summary>The standard control that edits the value.</summary>
        [Browsable(false)]
        public Control EditControl { get; private set; }

        protected void Host(Control editControl)
        {
            EditControl = editControl;
            editControl.Dock = DockStyle.Fill;
            Controls.Add(editControl);
            editControl.TextChanged += (s, e) => OnTextChanged(e);
            editControl.KeyDown += (s, e) => OnKeyDown(e);
            editControl.KeyUp += (s, e) => OnKeyUp(e);
            editControl.KeyPress += (s, e) => OnKeyPress(e);
            editControl.MouseDown += (s, e) => OnMouseDown(e);
            editControl.MouseUp += (s, e) => OnMouseUp(e);
            editControl.MouseClick += (s, e) => OnMouseClick(e);
            editControl.MouseDoubleClick += (s, e) => OnMouseDoubleClick(e);
            editControl.Click += (s, e) => OnClick(e);
            editControl.DoubleClick += (s, e) => OnDoubleClick(e);
            editControl.Validating += (s, e) => OnValidating(e);
            editControl.Validated += (s, e) => OnValidated(e);
            editControl.GotFocus += (s, e) => OnGotFocus(e);
            editControl.LostFocus += (s, e) => OnLostFocus(e);
        }

        public event EventHandler ValueChanged;
        public event EditorButtonEventHandler EditorButtonClick;
        public event EventHandler AfterEnterEditMode;
        public event EventHandler AfterExitEditMode;
        /// <summary>Raised before a drop-down button opens its control; Cancel keeps it shut.</summary>
        public event BeforeEditorButtonDropDownEventHandler BeforeEditorButtonDropDown;

        protected virtual void OnValueChanged(EventArgs e) { ValueChanged?.Invoke(this, e); }

        public EditorButtonsCollection ButtonsLeft { get { return buttonsLeft ?? (buttonsLeft = new EditorButtonsCollection(this)); } }
        public EditorButtonsCollection ButtonsRight { get { return buttonsRight ?? (buttonsRight = new EditorButtonsCollection(this)); } }

        /// <summary>
        /// Only setting Appearance, or EndInit, copies it onto the edit control; changing a
        /// property of the object returned by the getter does nothing in this stub, whereas
        /// Infragistics redraws the editor.
        /// </summary>
        public Appearance Appearance
        {
            get { return appearance ?? (appearance = new Appearance()); }
            set { appearance = value; appearance?.ApplyTo(EditControl); }
        }

        /// <summary>
        /// BorderStyle, DisplayStyle, UseAppStyling, UseOsThemes, UseFlatMode, NullText and
        /// AlwaysInEditMode are only stored here and never reach the hosted control, so unlike
        /// Infragistics an empty editor shows no NullText.
        /// </summary>
        public UIElementBorderStyle BorderStyle { get; set; }
        public EmbeddableElementDisplayStyle DisplayStyle { get; set; }
        public bool UseAppStyling { get; set; } = true;
        public bool UseOsThemes { get; set; }
        public DefaultableBoolean UseFlatMode { get; set; }
        public string NullText { get; set; }
        public bool AlwaysInEditMode { get; set; }

        public override string Text
        {
            get { return EditControl != null ? EditControl.Text : base.Text; }
            set { if (EditControl != null) EditControl.Text = value; else base.Text = value; }
        }

        public override Color BackColor { get { return base.BackColor; } set { base.BackColor = value; if (EditControl != null) EditControl.BackColor = value; } }
        public override Color ForeColor { get { return base.ForeColor; } set { base.ForeColor = value; if (EditControl != null) EditControl.ForeColor = value; } }

        public bool IsInEditMode { get { return EditControl != null && EditControl.Focused; } }

        public new bool Focus() { return EditControl != null ? EditControl.Focus() : base.Focus(); }

        protected override void OnGotFocus(EventArgs e)
        {
            base.OnGotFocus(e);
            if (EditControl != null && !EditControl.Focused) EditControl.Focus();
            AfterEnterEditMode?.Invoke(this, EventArgs.Empty);
        }

        protected override void OnLostFocus(EventArgs e)
        {
            base.OnLostFocus(e);
            AfterExitEditMode?.Invoke(this, EventArgs.Empty);
        }

        /// <summary>Creates a standard button for each editor button, left and right of the edit control.</summary>
        internal void LayoutButtons()
        {
            foreach (Button b in buttonControls) { Controls.Remove(b); b.Dispose(); }
            buttonControls.Clear();
            AddButtons(buttonsLeft, DockStyle.Left);
            AddButtons(buttonsRight, DockStyle.Right);
            EditControl?.BringToFront();
        }

        private void AddButtons(EditorButtonsCollection buttons, DockStyle dock)
        {
            if (buttons == null) return;
            foreach (EditorButton button in buttons)
            {
                if (!button.Visible) continue;
                // ButtonStyle and every Appearance setting but Image are ignored, and Visible,
                // Enabled, Text and Width are read only here, so changes made after the last Add,
                // Remove, Clear or EndInit show nothing until the next one; Infragistics updates
                // the button at once.
                Button b = new Button { Dock = dock, Width = button.Width > 0 ? button.Width : 21, Text = button.Text ?? (button.Appearance.Image == null ? "..." : string.Empty), Enabled = button.Enabled, FlatStyle = FlatStyle.Flat, TabStop = false };
                b.FlatAppearance.BorderSize = 0;
                if (button.Appearance.Image is Image image) b.Image = image;
                EditorButton captured = button;
                b.Click += (s, e) => OnEditorButtonClick(captured);
                button.Control = b;
                buttonControls.Add(b);
                Controls.Add(b);
            }
        }

        protected virtual void OnEditorButtonClick(EditorButton button)
        {
            DropDownEditorButton dropDown = button as DropDownEditorButton;
            if (dropDown?.Control != null) DropDownButton(dropDown, this, RectangleToScreen(ClientRectangle));
            EditorButtonClick?.Invoke(this, new EditorButtonEventArgs(button, this));
        }

        /// <summary>
        /// Opens the button's control below the screen rectangle, for this editor or a grid cell it
        /// edits (the context); False when BeforeEditorButtonDropDown cancels it.
        /// </summary>
        internal bool DropDownButton(DropDownEditorButton dropDown, object context, Rectangle screen)
        {
            BeforeEditorButtonDropDownEventArgs e = new BeforeEditorButtonDropDownEventArgs(dropDown, context);
            BeforeEditorButtonDropDown?.Invoke(this, e);
            if (e.Cancel) return false;
            return DropDownManager.DropDown(dropDown, dropDown.Control, this, null, screen, dropDown.Control.Size, new Point(screen.Left, screen.Bottom), true);
        }

        /// <summary>The first drop-down button (right, then left) that has a control.</summary>
        internal DropDownEditorButton FirstDropDownButton
        {
            get
            {
                IEnumerable<EditorButton> all = (buttonsRight ?? Enumerable.Empty<EditorButton>()).Concat(buttonsLeft ?? Enumerable.Empty<EditorButton>());
                return all.OfType<DropDownEditorButton>().FirstOrDefault(b => b.Control != null);
            }
        }

        /// <summary>Closes the drop-downs of the editor's buttons.</summary>
        public void CloseEditorButtonDropDowns()
        {
            foreach (EditorButton b in (buttonsRight ?? Enumerable.Empty<EditorButton>()).Concat(buttonsLeft ?? Enumerable.Empty<EditorButton>()))
                if (b is DropDownEditorButton) DropDownManager.CloseDropDown(b);
        }

        public virtual void BeginInit() { }
        public virtual void EndInit() { appearance?.ApplyTo(EditControl); LayoutButtons(); }
    }

    /// <summary>A text editor over a TextBox.</summary>
    public class UltraTextEditor : TextEditorControlBase
    {
        private readonly TextBox textBox = new TextBox { BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle };
        public UltraTextEditor()
        {
            Host(textBox);
            textBox.TextChanged += (s, e) => OnValueChanged(e);
        }
        public TextBox TextBox { get { return textBox; } }
        public int TextLength { get { return textBox.TextLength; } }
        /// <summary>The look of the text box while it is empty.</summary>
        public Appearance NullTextAppearance { get; set; }
        public bool Multiline { get { return textBox.Multiline; } set { textBox.Multiline = value; } }
        public bool ReadOnly { get { return textBox.ReadOnly; } set { textBox.ReadOnly = value; } }
        public int MaxLength { get { return textBox.MaxLength; } set { textBox.MaxLength = value; } }
        public char PasswordChar { get { return textBox.PasswordChar; } set { textBox.PasswordChar = value; } }
        public bool AcceptsReturn { get { return textBox.AcceptsReturn; } set { textBox.AcceptsReturn = value; } }
        public bool AcceptsTab { get { return textBox.AcceptsTab; } set { textBox.AcceptsTab = value; } }
        public ScrollBars Scrollbars { get { return textBox.ScrollBars; } set { textBox.ScrollBars = value; } }
        public bool WordWrap { get { return textBox.WordWrap; } set { textBox.WordWrap = value; } }
        public CharacterCasing CharacterCasing { get { return textBox.CharacterCasing; } set { textBox.CharacterCasing = value; } }
        public HorizontalAlignment TextAlign { get { return textBox.TextAlign; } set { textBox.TextAlign = value; } }
        public object Value { get { return textBox.Text; } set { textBox.Text = value == null || value is DBNull ? string.Empty : Convert.ToString(value); } }
        public string SelectedText { get { return textBox.SelectedText; } set { textBox.SelectedText = value; } }
        public int SelectionStart { get { return textBox.SelectionStart; } set { textBox.SelectionStart = value; } }
        public int SelectionLength { get { return textBox.SelectionLength; } set { textBox.SelectionLength = value; } }
        public void SelectAll() { textBox.SelectAll(); }
        public void AppendText(string text) { textBox.AppendText(text); }
    }
}
