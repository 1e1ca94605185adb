// Stands in for more members of Infragistics' WinForms controls that the product's designer code
// and forms set: text rendering and image sizes of labels and buttons, status bar panels, tab text
// orientation, transparent image colours, value list look-up by text, the dock manager's binary
// layout, the Office 2007 colour table, where text goes beside an image (TextPlacement), the base of
// designer-placed managed containers, and the glyphs an option set may draw.
using System;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;

namespace Infragistics.Win
{
    public enum TextRenderingMode { Default, GDI, GDIPlus }

    public partial class Appearance
    {
        public Color BackColorDisabled2 { get; set; } = Color.Empty;
        /// <summary>Set by localizable designer code; the resources are applied through ApplyResources.</summary>
        public string ForceApplyResources { get; set; }
    }

    public partial class ValueList
    {
        /// <summary>The index of the first item whose text starts with the given text (case ignored), or -1.</summary>
        public int FindString(string text)
        {
            if (text == null) return -1;
            for (int i = 0; i < ValueListItems.Count; i++)
                if ((ValueListItems[i].DisplayText ?? string.Empty).StartsWith(text, StringComparison.CurrentCultureIgnoreCase)) return i;
            return -1;
        }
    }

    public sealed partial class Office2007ColorTable
    {
        private Office2007ColorTable() { }

        /// <summary>The colours of the present colour scheme.</summary>
        public static Office2007ColorTable Colors { get { return new Office2007ColorTable(); } }

        /// <summary>The text colour of buttons in the present scheme.</summary>
        public Color ButtonForeColor { get { return ColorScheme == Office2007ColorScheme.Black ? Color.White : Color.FromArgb(21, 66, 139); } }
    }
}

namespace Infragistics.Win.Misc
{
    public partial class UltraLabel
    {
        public Size ImageSize { get; set; } = new Size(16, 16);
        public TextRenderingMode TextRenderingMode { get { return UseCompatibleTextRendering ? TextRenderingMode.GDIPlus : TextRenderingMode.GDI; } set { UseCompatibleTextRendering = value == TextRenderingMode.GDIPlus; } }
    }

    public partial class UltraButton
    {
        public TextRenderingMode TextRenderingMode { get { return UseCompatibleTextRendering ? TextRenderingMode.GDIPlus : TextRenderingMode.GDI; } set { UseCompatibleTextRendering = value == TextRenderingMode.GDIPlus; } }

        /// <summary>Whether the button takes the focus when clicked or tabbed to.</summary>
        public bool AcceptsFocus
        {
            get { return GetStyle(ControlStyles.Selectable); }
            set { SetStyle(ControlStyles.Selectable, value); TabStop = value; }
        }
    }
}

namespace Infragistics.Win.UltraWinStatusBar
{
    public partial class UltraStatusBar
    {
        private bool panelsVisible = true;
        private Appearance appearance;

        /// <summary>The bar's colours and font, applied to the strip.</summary>
        public Appearance Appearance
        {
            get { return appearance ?? (appearance = new Appearance()); }
            set { appearance = value; appearance?.ApplyTo(this); }
        }

        /// <summary>With False, the bar shows its Text instead of its panels.</summary>
        public bool PanelsVisible
        {
            get { return panelsVisible; }
            set { panelsVisible = value; Sync(); }
        }

        public bool WrapText { get; set; }
        public UIElementBorderStyle BorderStylePanel { get; set; }
        public bool ShowToolTips { get { return ShowItemToolTips; } set { ShowItemToolTips = value; } }
    }
}

namespace Infragistics.Win.UltraWinTabControl
{
    public partial class UltraTabControl
    {
        public UltraWinTabs.TextOrientation TextOrientation { get; set; }
    }
}

namespace Infragistics.Win.UltraWinEditors
{
    public partial class UltraPictureBox
    {
        private Color imageTransparentColor = Color.Transparent;

        /// <summary>The colour of the image shown as transparent.</summary>
        public Color ImageTransparentColor
        {
            get { return imageTransparentColor; }
            set { imageTransparentColor = value; ApplyTransparentColor(); }
        }

        protected override void OnPaint(PaintEventArgs pe)
        {
            ApplyTransparentColor();
            base.OnPaint(pe);
        }

        private void ApplyTransparentColor()
        {
            if (imageTransparentColor != Color.Transparent && imageTransparentColor != Color.Empty && Image is Bitmap bitmap) bitmap.MakeTransparent(imageTransparentColor);
        }
    }

    public partial class UltraCheckEditor
    {
        public bool UseMnemonics { get { return UseMnemonic; } set { UseMnemonic = value; } }
    }
}

namespace Infragistics.Win.UltraWinGrid
{
    public partial class UltraCombo
    {
        /// <summary>The row the list shows as current (the selected one).</summary>
        public UltraGridRow ActiveRow { get { return SelectedRow; } set { SelectedRow = value; } }
    }

    public partial class BeforeSortChangeEventArgs
    {
        /// <summary>The band's sorted columns as they are before the change.</summary>
        public SortedColumnsCollection SortedColumns { get { return Band.SortedColumns; } }
    }
}

namespace Infragistics.Win.UltraWinToolTip
{
    public partial class UltraToolTipManager
    {
        public ToolTipImage ToolTipImage { get; set; }
    }
}

namespace Infragistics.Win.UltraWinDock
{
    public partial class UltraDockManager
    {
        private const string LayoutFormat = "DockLayout1";

        /// <summary>Writes each keyed pane's closed state and size.</summary>
        public void SaveAsBinary(Stream stream)
        {
            BinaryWriter writer = new BinaryWriter(stream);
            DockablePaneBase[] panes = AllPanes.Where(p => !string.IsNullOrEmpty(p.Key)).ToArray();
            writer.Write(LayoutFormat);
            writer.Write(panes.Length);
            foreach (DockablePaneBase pane in panes)
            {
                writer.Write(pane.Key);
                writer.Write(pane.Closed);
                writer.Write(pane.Size.Width);
                writer.Write(pane.Size.Height);
            }
            writer.Flush();
        }

        /// <summary>Gives the panes with the saved keys their saved closed state and size.</summary>
        public void LoadFromBinary(Stream stream)
        {
            BinaryReader reader = new BinaryReader(stream);
            if (reader.ReadString() != LayoutFormat) throw new InvalidDataException("The stream holds no dock layout.");
            int count = reader.ReadInt32();
            for (int i = 0; i < count; i++)
            {
                string key = reader.ReadString();
                bool closed = reader.ReadBoolean();
                Size size = new Size(reader.ReadInt32(), reader.ReadInt32());
                foreach (DockablePaneBase pane in AllPanes.Where(p => p.Key == key))
                {
                    pane.Size = size;
                    pane.Closed = closed;
                }
            }
        }
    }
}

namespace Infragistics.Win
{
    /// <summary>Where a caption or text goes beside an image.</summary>
    public enum TextPlacement { Default, Top, Bottom, Left, Right, Center }

    /// <summary>A designer-placed container whose owner (a manager component) fills and arranges it.</summary>
    [System.ComponentModel.ToolboxItem(false)]
    public class ManagedContainerControlBase : System.Windows.Forms.Panel
    {
        public System.ComponentModel.Component Owner { get; set; }
    }

    /// <summary>The drawing glyphs an option set or check box may use; Office2007RadioButtonGlyphInfo draws option buttons round.</summary>
    public static class UIElementDrawParams
    {
        public static readonly object Office2007RadioButtonGlyphInfo = "Office2007RadioButton";
    }
}
