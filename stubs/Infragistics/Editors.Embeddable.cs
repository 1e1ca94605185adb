// Stands in for Infragistics.Win's embeddable editors (EmbeddableEditorBase and the text, mask,
// combo, check and date editors that a grid column or cell uses), their data filters
// (IEditorDataFilter) and the tool tip item of an image element (IToolTipItem, ToolTipInfo).
// The grid shows a cell's value through its editor: the data filter turns the cell value into the
// editor value and that into the text shown, and typed text back into the cell value.
using System;
using System.Drawing;
using System.Windows.Forms;
using Infragistics.Win.UltraWinEditors;
using Infragistics.Win.UltraWinGrid;

namespace Infragistics.Win
{
    /// <summary>The steps of a value between the owner (cell), the editor and the text shown.</summary>
    public enum ConversionDirection { EditorToOwner, OwnerToEditor, EditorToDisplay, DisplayToEditor }

    public interface IEditorDataFilter
    {
        object Convert(EditorDataFilterConvertArgs conversionArgs);
    }

    public class EditorDataFilterConvertArgs
    {
        public EditorDataFilterConvertArgs(EmbeddableEditorBase editor, ConversionDirection direction, object value, object context)
        {
            Editor = editor;
            Direction = direction;
            Value = value;
            Context = context;
        }

        public EmbeddableEditorBase Editor { get; }
        public ConversionDirection Direction { get; }
        public object Value { get; }
        /// <summary>The owner's context: the grid cell being shown or edited.</summary>
        public object Context { get; }
        /// <summary>Set by the filter when its returned value is to be used; else the value passes unchanged.</summary>
        public bool Handled { get; set; }
        public bool IsValid { get; set; } = true;
    }

    /// <summary>An editor a grid column or cell uses to show and edit its value.</summary>
    public abstract class EmbeddableEditorBase
    {
        protected EmbeddableEditorBase() : this(null) { }
        protected EmbeddableEditorBase(DefaultEditorOwner owner) { DefaultOwner = owner; }

        public DefaultEditorOwner DefaultOwner { get; }
        public IEditorDataFilter DataFilter { get; set; }
        public virtual IValueList ValueList { get { return DefaultOwner?.Settings.ValueList; } }
        public Type DataType { get { return DefaultOwner?.Settings.DataType; } }

        /// <summary>The cell the editor was last resolved for.</summary>
        internal UltraGridCell Cell { get; set; }

        /// <summary>The text being typed in the cell, or the text it shows when it is not being edited.</summary>
        public string CurrentEditText
        {
            get
            {
                DataGridView view = Cell?.Row.View;
                if (view != null && Cell.IsInEditMode && view.EditingControl != null) return view.EditingControl.Text;
                return Cell?.Text ?? string.Empty;
            }
        }

        /// <summary>The editor value: the typed text converted while editing, else the cell's value converted.</summary>
        public object Value
        {
            get
            {
                if (Cell == null) return null;
                if (Cell.IsInEditMode) return FromDisplay(CurrentEditText, Cell, false);
                return Filter(ConversionDirection.OwnerToEditor, Cell.Value, Cell);
            }
        }

        public bool IsInEditMode { get { return Cell != null && Cell.IsInEditMode; } }

        /// <summary>Ends the edit of the cell, keeping the typed value when applyChanges; False if the edit goes on.</summary>
        public bool ExitEditMode(bool forceExit, bool applyChanges)
        {
            DataGridView view = Cell?.Row.View;
            if (view == null || !Cell.IsInEditMode) return true;
            if (!applyChanges) view.CancelEdit();
            bool ended = view.EndEdit();
            if (!ended && forceExit)
            {
                view.CancelEdit();
                ended = view.EndEdit();
            }
            return ended;
        }

        internal object Filter(ConversionDirection direction, object value, object context)
        {
            if (DataFilter == null) return value;
            EditorDataFilterConvertArgs args = new EditorDataFilterConvertArgs(this, direction, value, context);
            object converted = DataFilter.Convert(args);
            return args.Handled ? converted : value;
        }

        /// <summary>The text shown for an owner value: owner to editor, then editor to display.</summary>
        internal object ToDisplay(object ownerValue, object context)
        {
            return Filter(ConversionDirection.EditorToDisplay, Filter(ConversionDirection.OwnerToEditor, ownerValue, context), context);
        }

        /// <summary>The owner value for typed text: display to editor, then (when toOwner) editor to owner.</summary>
        internal object FromDisplay(object text, object context, bool toOwner = true)
        {
            object value = Filter(ConversionDirection.DisplayToEditor, text, context);
            return toOwner ? Filter(ConversionDirection.EditorToOwner, value, context) : value;
        }
    }

    public class EditorWithText : EmbeddableEditorButtonBase
    {
        public EditorWithText() { }
        public EditorWithText(DefaultEditorOwner owner) : base(owner) { }
    }

    public class EditorWithMask : EditorWithText
    {
        public EditorWithMask() { }
        public EditorWithMask(DefaultEditorOwner owner) : base(owner) { }
    }

    public class EditorWithCombo : EditorWithText
    {
        public EditorWithCombo() { }
        public EditorWithCombo(DefaultEditorOwner owner) : base(owner) { }

        /// <summary>
        /// Whether the editor holds a valid value: with a value list (the cell's, else the editor's),
        /// the typed or shown text must be one of its items; without one, any text is valid.
        /// </summary>
        public bool IsValid
        {
            get
            {
                if (Cell == null) return false;
                IValueList list = Cell.ValueListResolved ?? ValueList;
                if (list == null) return true;
                int index = -1;
                list.GetValue(CurrentEditText, ref index);
                return index >= 0;
            }
        }
    }

    public class CheckEditor : EmbeddableEditorBase
    {
        public CheckEditor() { }
        public CheckEditor(DefaultEditorOwner owner) : base(owner) { }
    }

    public class DateTimeEditor : EmbeddableEditorBase
    {
        public DateTimeEditor() { }
        public DateTimeEditor(DefaultEditorOwner owner) : base(owner) { }
    }

    /// <summary>What a tool tip shows.</summary>
    public class ToolTipInfo
    {
        public string ToolTipText { get; set; }
        public string ToolTipTitle { get; set; }
    }

    /// <summary>Gives the tool tip of the element it is set on.</summary>
    public interface IToolTipItem
    {
        ToolTipInfo GetToolTipInfo(Point mousePosition, UIElement element, UIElement previousToolTipElement, ToolTipInfo toolTipInfoDefault);
    }

    /// <summary>An element showing an image (a cell's image); a tool tip item set on it gives the cell's tool tip.</summary>
    public class ImageUIElement : UIElement
    {
        private IToolTipItem toolTipItem;

        public ImageUIElement(UIElement parent, Image image) : base(parent) { Image = image; parent?.ChildElements.Add(this); }

        public Image Image { get; }

        public IToolTipItem ToolTipItem
        {
            get { return toolTipItem; }
            set
            {
                toolTipItem = value;
                UltraGridCell cell = GetContext(typeof(UltraGridCell), true) as UltraGridCell;
                if (cell == null) return;
                ToolTipInfo info = value?.GetToolTipInfo(Point.Empty, this, null, new ToolTipInfo());
                cell.ToolTipText = info?.ToolTipText ?? string.Empty;
            }
        }
    }
}
