// Stands in for Infragistics.Win.FormattedLinkLabel.UltraFormattedTextEditor (Infragistics'
// editor of formatted text kept as an HTML-like markup), Infragistics.Win.UltraWinListView
// (UltraListView) over ListView, and Infragistics.Win.UltraWinSpellChecker (UltraSpellChecker).
// The formatted text editor shows and edits the markup itself in a text box: formatting actions
// and styles wrap the selection in the markup's tags.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Text.RegularExpressions;
using System.Windows.Forms;

namespace Infragistics.Win.FormattedLinkLabel
{
    public enum FormattedLinkEditorAction { Bold, Italic, Underline, Strikeout, Superscript, Subscript }

    [Flags]
    public enum FormattedTextMenuItems { None = 0, Cut = 1, Copy = 2, Paste = 4, Delete = 8, SelectAll = 16, All = 31 }

    /// <summary>The editor of formatted text; Value is the markup.</summary>
    public class UltraFormattedTextEditor : UserControl
    {
        /// <summary>
        /// The box shows and edits the markup itself, tags included, whereas the library's editor
        /// renders the formatting and keeps the tags out of sight.
        /// </summary>
        private readonly TextBox box = new TextBox { Multiline = true, ScrollBars = ScrollBars.Both, Dock = DockStyle.Fill, AcceptsReturn = true, AcceptsTab = true };

        public UltraFormattedTextEditor()
        {
            Controls.Add(box);
            EditInfo = new FormattedTextEditInfo(box);
        }

        public object Value { get { return box.Text; } set { box.Text = value == null || value is DBNull ? string.Empty : value.ToString(); } }
        public FormattedTextEditInfo EditInfo { get; }
        public FormattedTextMenuItems ContextMenuItems { get; set; }
        public EmbeddableElementDisplayStyle DisplayStyle { get; set; }
        public bool HideSelection { get { return box.HideSelection; } set { box.HideSelection = value; } }
        public UltraWinSpellChecker.UltraSpellChecker SpellChecker { get; set; }

        /// <summary>Wraps the selection in the action's tag; False for an action the editor has no tag for.</summary>
        public bool PerformAction(FormattedLinkEditorAction action, bool shift, bool control)
        {
            string tag;
            switch (action)
            {
                case FormattedLinkEditorAction.Bold: tag = "b"; break;
                case FormattedLinkEditorAction.Italic: tag = "i"; break;
                case FormattedLinkEditorAction.Underline: tag = "u"; break;
                case FormattedLinkEditorAction.Strikeout: tag = "s"; break;
                case FormattedLinkEditorAction.Superscript: tag = "sup"; break;
                case FormattedLinkEditorAction.Subscript: tag = "sub"; break;
                default: return false;
            }
            EditInfo.WrapSelection("<" + tag + ">", "</" + tag + ">");
            return true;
        }
    }

    /// <summary>Edits the markup at the caret or selection.</summary>
    public class FormattedTextEditInfo
    {
        private readonly TextBox box;
        internal FormattedTextEditInfo(TextBox box) { this.box = box; }

        /// <summary>Puts markup at the caret, in place of the selection.</summary>
        public void InsertValue(string value)
        {
            box.SelectedText = value ?? string.Empty;
        }

        /// <summary>The selected markup, or with plainText its text without the tags.</summary>
        public string GetSelectedValueAsString(bool plainText)
        {
            string selected = box.SelectedText;
            return plainText ? System.Net.WebUtility.HtmlDecode(Regex.Replace(selected, "<[^>]*>", string.Empty)) : selected;
        }

        /// <summary>Gives the selection the CSS style (for example "font-family: Arial") in a span.</summary>
        public void ApplyStyle(string style, bool applyToParagraph)
        {
            // applyToParagraph is ignored here and only the selection is wrapped, whereas the
            // library's editor styles the whole paragraph around the selection when it is True.
            WrapSelection("<span style=\"" + style + "\">", "</span>");
        }

        internal void WrapSelection(string open, string close)
        {
            int start = box.SelectionStart;
            string selected = box.SelectedText;
            box.SelectedText = open + selected + close;
            box.Select(start + open.Length, selected.Length);
        }
    }
}

namespace Infragistics.Win.UltraWinListView
{
    public enum UltraListViewStyle { Details, List, Icons, Tiles, Thumbnails }

    /// <summary>A list of items (key and text) over ListView; double-clicking one raises ItemDoubleClick.</summary>
    public class UltraListView : UserControl, ISupportInitialize
    {
        private readonly ListView list = new ListView { Dock = DockStyle.Fill, MultiSelect = false };
        private readonly ImageList images = new ImageList();
        private UltraListViewStyle view = UltraListViewStyle.Details;

        public UltraListView()
        {
            Controls.Add(list);
            list.SmallImageList = images;
            list.LargeImageList = images;
            Items = new UltraListViewItemsCollection(this, list);
            ItemSettings = new UltraListViewItemSettings(this);
            View = UltraListViewStyle.Details;
            list.MouseDoubleClick += (s, e) =>
            {
                ListViewItem hit = list.HitTest(e.Location).Item;
                if (hit?.Tag is UltraListViewItem item) ItemDoubleClick?.Invoke(this, new ItemDoubleClickEventArgs(item));
            };
        }

        public event ItemDoubleClickEventHandler ItemDoubleClick;

        public UltraListViewItemsCollection Items { get; }
        public UltraListViewItemSettings ItemSettings { get; }

        public UltraListViewStyle View
        {
            get { return view; }
            set
            {
                view = value;
                list.View = value == UltraListViewStyle.List ? System.Windows.Forms.View.List : value == UltraListViewStyle.Icons || value == UltraListViewStyle.Thumbnails ? System.Windows.Forms.View.LargeIcon : value == UltraListViewStyle.Tiles ? System.Windows.Forms.View.Tile : System.Windows.Forms.View.Details;
                if (list.View == System.Windows.Forms.View.Details && list.Columns.Count == 0) list.Columns.Add(string.Empty, -2);
            }
        }

        /// <summary>Shows the default image beside every item.</summary>
        internal void ApplyDefaultImage(Image image)
        {
            images.Images.Clear();
            if (image != null) images.Images.Add(image);
            foreach (ListViewItem i in list.Items) i.ImageIndex = image != null ? 0 : -1;
        }

        internal int DefaultImageIndex { get { return images.Images.Count > 0 ? 0 : -1; } }

        public void BeginInit() { }
        public void EndInit() { }
    }

    public class UltraListViewItemSettings
    {
        private readonly UltraListView owner;
        private Image defaultImage;
        internal UltraListViewItemSettings(UltraListView owner) { this.owner = owner; }
        public Image DefaultImage { get { return defaultImage; } set { defaultImage = value; owner.ApplyDefaultImage(value); } }
    }

    public class UltraListViewItem
    {
        internal UltraListViewItem(string key, object value) { Key = key; Value = value; }
        public string Key { get; }
        public object Value { get; }
        public override string ToString() { return Convert.ToString(Value); }
    }

    public class UltraListViewItemsCollection
    {
        private readonly UltraListView owner;
        private readonly ListView list;
        internal UltraListViewItemsCollection(UltraListView owner, ListView list) { this.owner = owner; this.list = list; }

        public int Count { get { return list.Items.Count; } }
        public UltraListViewItem this[int index] { get { return (UltraListViewItem)list.Items[index].Tag; } }

        public UltraListViewItem Add(string key, object value)
        {
            UltraListViewItem item = new UltraListViewItem(key, value);
            list.Items.Add(new ListViewItem(Convert.ToString(value)) { Tag = item, Name = key, ImageIndex = owner.DefaultImageIndex });
            return item;
        }

        public void Clear() { list.Items.Clear(); }
    }

    public class ItemDoubleClickEventArgs : EventArgs
    {
        public ItemDoubleClickEventArgs(UltraListViewItem item) { Item = item; }
        public UltraListViewItem Item { get; }
    }

    public delegate void ItemDoubleClickEventHandler(object sender, ItemDoubleClickEventArgs e);
}

namespace Infragistics.Win.UltraWinSpellChecker
{
    public enum SpellCheckingMode { AutoRealTime, SpellCheckDialog }

    /// <summary>
    /// The spell checker a formatted text editor names. No dictionary can be had here, so no word
    /// is marked; it keeps its settings.
    /// </summary>
    public class UltraSpellChecker : Component, ISupportInitialize
    {
        public UltraSpellChecker() { }
        public UltraSpellChecker(IContainer container) { container?.Add(this); }
        public Control ContainingControl { get; set; }
        public SpellCheckingMode Mode { get; set; }
        public void BeginInit() { }
        public void EndInit() { }
    }
}
