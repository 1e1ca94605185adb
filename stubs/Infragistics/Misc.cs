// Stands in for Infragistics.Win.Misc (Infragistics' group box, label, button, panel and
// expandable group box) over GroupBox/Label/Button/Panel.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Infragistics.Win.Misc
{
    public enum GroupBoxBorderStyle { Default, None, Rectangular3D, RectangularInset, RectangularRaised, RectangularSolid, RectangularDotted, RectangularDashed, RectangularDoubleSolid, RectangularDoubleInset, GroupBox, HeaderSolid, HeaderDotted, HeaderDashed, HeaderDoubleSolid, HeaderDoubleInset, Office2007Ribbon, Rounded, AllRectangular, ApplicationWorkspaceGradient, BoxIn3D, Boxed, ButtonFace, Close, Etched, GlassRectangle, GroupBoxCompleteSpecial, HeaderLine, HeaderOnly, Invisible, Office2003, Office2003FormTitle, Office2003Ribbon, Office2007GroupBoxCaptionArea, Office2007LightGlassRounded, Office2007PrimaryBorder, OfficeCategory, PanelDeprecated, PictureFrame, RaisedInner, Rectangle, Rectangle3D, Rectangular, Rectangular1Lined, RectangularAlternate3D, RectangularEtched, Rounded1, Rounded3, Rounded4, RoundedCorners, RoundedDatePicker, RoundedSharp, RoundedSharpCorners, RoundedSoft, RoundedSoftBorder, RoundedSoftDouble, RoundedSoftRectangle, RoundedSoftSquare, RoundedSolid, RoundedSolidBorders, RoundedSquare, RoundedWithCaption, ShadeBottomAndRightSide, StandardFooter, Style3D, ThemedCustom, Typical, UltraSpecialRoundedTabInHeader, UseWindowsStyle, WindowsVista, WindowsXPBorder }
    public enum GroupBoxViewStyle { Default, Office2000, OfficeXP, Office2003, Office2007, VisualStudio2005, XP, XPThemed, Office, Office2010, Standard, VS2005, WindowsXP, WindowsXPTaskPane, XPCommandBar }
    public enum GroupBoxHeaderPosition { Default, TopInsideBorder, TopOnBorder, TopOutsideBorder, BottomInsideBorder, BottomOnBorder, BottomOutsideBorder, LeftInsideBorder, LeftOnBorder, LeftOutsideBorder, RightInsideBorder, RightOnBorder, RightOutsideBorder }
    public enum GroupBoxCaptionAlignment { Default, Near, Center, Far }

    /// <summary>A captioned box around controls, over GroupBox (no border when the border style is None).</summary>
    public class UltraGroupBox : GroupBox, ISupportInitialize
    {
        private Appearance appearance, headerAppearance, contentAreaAppearance;
        private GroupBoxBorderStyle borderStyle;

        public Appearance Appearance { get { return appearance ?? (appearance = new Appearance()); } set { appearance = value; appearance?.ApplyTo(this); } }
        /// <summary>
        /// In this stub the header appearance is stored but never applied to the control.
        /// Infragistics uses it to style the caption area.
        /// </summary>
        public Appearance HeaderAppearance { get { return headerAppearance ?? (headerAppearance = new Appearance()); } set { headerAppearance = value; } }
        public Appearance ContentAreaAppearance { get { return contentAreaAppearance ?? (contentAreaAppearance = new Appearance()); } set { contentAreaAppearance = value; if (value != null && !value.BackColor.IsEmpty) BackColor = value.BackColor; } }
        /// <summary>
        /// Only None changes anything in this stub, through the flat style and the OnPaint path.
        /// Every other border style draws as a standard GroupBox, while Infragistics draws each
        /// style differently.
        /// </summary>
        public GroupBoxBorderStyle BorderStyle { get { return borderStyle; } set { borderStyle = value; FlatStyle = value == GroupBoxBorderStyle.None ? FlatStyle.Flat : FlatStyle.Standard; Invalidate(); } }
        /// <summary>
        /// This stub only stores ViewStyle, HeaderPosition and CaptionAlignment and never reads
        /// them, so the caption always sits where GroupBox puts it. In Infragistics these
        /// properties change the look and place of the header.
        /// </summary>
        public GroupBoxViewStyle ViewStyle { get; set; }
        public GroupBoxHeaderPosition HeaderPosition { get; set; }
        public GroupBoxCaptionAlignment CaptionAlignment { get; set; }
        public bool SupportThemes { get; set; } = true;
        public bool UseAppStyling { get; set; } = true;
        public bool Expanded { get; set; } = true;

        protected override void OnPaint(PaintEventArgs e)
        {
            if (borderStyle == GroupBoxBorderStyle.None)
            {
                if (!string.IsNullOrEmpty(Text)) TextRenderer.DrawText(e.Graphics, Text, Font, new Point(0, 0), ForeColor);
                return;
            }
            base.OnPaint(e);
        }

        public void BeginInit() { }
        public void EndInit() { appearance?.ApplyTo(this); }
    }

    /// <summary>The panel inside an expandable group box that holds its controls.</summary>
    public class UltraExpandableGroupBoxPanel : Panel { }

    /// <summary>A group box whose content panel can be collapsed to its header.</summary>
    public class UltraExpandableGroupBox : UltraGroupBox
    {
        private bool expanded = true;
        private Size expandedSize;
        public event EventHandler ExpandedStateChanged;

        public UltraExpandableGroupBox()
        {
            Panel = new UltraExpandableGroupBoxPanel { Dock = DockStyle.Fill };
            Controls.Add(Panel);
        }

        public UltraExpandableGroupBoxPanel Panel { get; }

        public Size ExpandedSize { get { return expandedSize.IsEmpty ? Size : expandedSize; } set { expandedSize = value; if (expanded) Size = value; } }

        public new bool Expanded
        {
            get { return expanded; }
            set
            {
                if (expanded == value) return;
                if (expanded) expandedSize = Size;
                expanded = value;
                Panel.Visible = value;
                Height = value ? ExpandedSize.Height : Font.Height + 8;
                ExpandedStateChanged?.Invoke(this, EventArgs.Empty);
            }
        }

        protected override void OnMouseClick(MouseEventArgs e)
        {
            base.OnMouseClick(e);
            if (e.Y <= Font.Height + 4) Expanded = !Expanded;
        }
    }

    /// <summary>A label with an appearance, over Label.</summary>
    public partial class UltraLabel : Label, ISupportInitialize
    {
        private Appearance appearance;
        public Appearance Appearance
        {
            get { return appearance ?? (appearance = new Appearance()); }
            set { appearance = value; Apply(); }
        }
        public bool WrapText { get; set; } = true;
        /// <summary>
        /// This stub stores the outer border style but never reads it, so the label has no extra
        /// border. Infragistics draws one from this setting.
        /// </summary>
        public UIElementBorderStyle BorderStyleOuter { get; set; }
        public bool UseAppStyling { get; set; } = true;

        private void Apply()
        {
            if (appearance == null) return;
            appearance.ApplyTo(this);
            if (appearance.TextHAlign != HAlign.Default || appearance.TextVAlign != VAlign.Default) TextAlign = Appearance.ToAlignment(appearance.TextHAlign, appearance.TextVAlign);
            if (appearance.Image is Image image) { Image = image; ImageAlign = Appearance.ToAlignment(appearance.ImageHAlign, appearance.ImageVAlign); }
        }

        public void BeginInit() { }
        public void EndInit() { Apply(); }
    }

    /// <summary>A push button with an appearance, over Button.</summary>
    public partial class UltraButton : Button, ISupportInitialize
    {
        private Appearance appearance;
        public Appearance Appearance
        {
            get { return appearance ?? (appearance = new Appearance()); }
            set { appearance = value; Apply(); }
        }
        /// <summary>
        /// This stub stores ButtonStyle and ImageSize but never reads them, so the button looks
        /// like a plain Button and shows its image at its own size. Infragistics applies both when
        /// drawing.
        /// </summary>
        public UIElementButtonStyle ButtonStyle { get; set; }
        public Size ImageSize { get; set; } = new Size(16, 16);
        public bool ShowFocusRect { get; set; } = true;
        public bool ShowOutline { get; set; } = true;
        public bool UseAppStyling { get; set; } = true;
        public bool UseOsThemes { get; set; }
        public bool WrapText { get; set; } = true;

        private void Apply()
        {
            if (appearance == null) return;
            appearance.ApplyTo(this);
            if (appearance.Image is Image image)
            {
                Image = image;
                ImageAlign = Appearance.ToAlignment(appearance.ImageHAlign == HAlign.Default ? HAlign.Left : appearance.ImageHAlign, appearance.ImageVAlign);
                TextImageRelation = TextImageRelation.ImageBeforeText;
            }
        }

        public void BeginInit() { }
        public void EndInit() { Apply(); }
    }

    /// <summary>A panel whose controls go in its ClientArea, over Panel.</summary>
    public class UltraPanel : Panel, ISupportInitialize
    {
        private Appearance appearance;
        public UltraPanel()
        {
            ClientArea = new Panel { Dock = DockStyle.Fill };
            Controls.Add(ClientArea);
        }
        public Panel ClientArea { get; }
        public Appearance Appearance { get { return appearance ?? (appearance = new Appearance()); } set { appearance = value; appearance?.ApplyTo(this); } }
        public void BeginInit() { }
        public void EndInit() { appearance?.ApplyTo(this); }
    }
}

namespace Infragistics.Win.UltraWinToolTip
{
    /// <summary>The tooltip text and title shown for a control.</summary>
    public class UltraToolTipInfo
    {
        private Appearance appearance;
        public UltraToolTipInfo() { }
        public UltraToolTipInfo(string toolTipText, ToolTipImage toolTipImage, string toolTipTitle, DefaultableBoolean enabled)
        {
            ToolTipText = toolTipText; ToolTipImage = toolTipImage; ToolTipTitle = toolTipTitle; Enabled = enabled;
        }
        public string ToolTipText { get; set; }
        /// <summary>
        /// In this stub only ToolTipText reaches the ToolTip, and the title and image are kept but
        /// never shown. Infragistics draws them in the tip.
        /// </summary>
        public string ToolTipTitle { get; set; }
        public ToolTipImage ToolTipImage { get; set; }
        public ToolTipTextStyle ToolTipTextStyle { get; set; }
        public DefaultableBoolean Enabled { get; set; }
        public Appearance Appearance { get { return appearance ?? (appearance = new Appearance()); } set { appearance = value; } }
    }

    /// <summary>Shows the tooltips set for controls, over ToolTip.</summary>
    public partial class UltraToolTipManager : Component
    {
        private readonly ToolTip toolTip = new ToolTip();
        private readonly System.Collections.Generic.Dictionary<Control, UltraToolTipInfo> infos = new System.Collections.Generic.Dictionary<Control, UltraToolTipInfo>();

        public UltraToolTipManager() { }
        public UltraToolTipManager(IContainer container) { container?.Add(this); }

        public Control ContainingControl { get; set; }
        public int InitialDelay { get { return toolTip.InitialDelay; } set { toolTip.InitialDelay = value; } }
        public int AutoPopDelay { get { return toolTip.AutoPopDelay; } set { toolTip.AutoPopDelay = value; } }
        public bool Enabled { get { return toolTip.Active; } set { toolTip.Active = value; } }

        public void SetUltraToolTip(Control control, UltraToolTipInfo info)
        {
            infos[control] = info;
            if (info == null || info.Enabled == DefaultableBoolean.False) { toolTip.SetToolTip(control, null); return; }
            toolTip.SetToolTip(control, info.ToolTipText);
            foreach (Control child in control.Controls) toolTip.SetToolTip(child, info.ToolTipText);
        }

        public UltraToolTipInfo GetUltraToolTip(Control control)
        {
            UltraToolTipInfo info;
            if (!infos.TryGetValue(control, out info)) { info = new UltraToolTipInfo(); infos[control] = info; }
            return info;
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) toolTip.Dispose();
            base.Dispose(disposing);
        }
    }
}

namespace Infragistics.Win.UltraWinStatusBar
{
    public enum ViewStyle { Default, Standard, Office2003, Office2007, VisualStudio2005, RoundedFlat }
    public enum PanelSizingMode { Default, Fixed, Automatic, Adjustable, Spring }
    public enum PanelStyle { Text, AutoStatusText, Date, Time, Progress, Button, StateButton, ControlContainer, Marquee, KeyState, MDIList, CursorPosition, ProgressBarWithText }

    /// <summary>A panel of the status bar.</summary>
    public class UltraStatusPanel : Shared.KeyedSubObjectBase
    {
        internal readonly ToolStripStatusLabel Label = new ToolStripStatusLabel { TextAlign = ContentAlignment.MiddleLeft };
        private PanelSizingMode sizingMode;
        public UltraStatusPanel() { }
        public UltraStatusPanel(string key) : base(key) { }
        public string Text { get { return Label.Text; } set { Label.Text = value; } }
        public string ToolTipText { get { return Label.ToolTipText; } set { Label.ToolTipText = value; } }
        public int Width { get { return Label.Width; } set { Label.AutoSize = false; Label.Width = value; } }
        public bool Visible { get { return Label.Visible; } set { Label.Visible = value; } }
        /// <summary>
        /// This stub stores Style but ignores it, so a Date, Time or Progress panel shows only its
        /// Text. In Infragistics such panels show the date, the time or a progress bar.
        /// </summary>
        public PanelStyle Style { get; set; }
        public DefaultableBoolean WrapText { get; set; }
        /// <summary>The width the panel needs to show its text on one line.</summary>
        public int AutoSizeWidth { get { return TextRenderer.MeasureText(Label.Text ?? string.Empty, Label.Font).Width + Label.Padding.Horizontal + 4; } }
        public PanelSizingMode SizingMode
        {
            get { return sizingMode; }
            set { sizingMode = value; Label.Spring = value == PanelSizingMode.Spring; Label.AutoSize = value == PanelSizingMode.Automatic || value == PanelSizingMode.Default; }
        }
    }

    public class StatusPanelsCollection : Shared.KeyedSubObjectsCollectionBase<UltraStatusPanel>
    {
        private readonly UltraStatusBar bar;
        internal StatusPanelsCollection(UltraStatusBar bar) { this.bar = bar; }
        public UltraStatusPanel Add() { return Add((string)null); }
        public UltraStatusPanel Add(string key) { return Add(key, PanelStyle.Text); }
        public UltraStatusPanel Add(string key, PanelStyle style) { UltraStatusPanel p = new UltraStatusPanel(key) { Style = style }; Add(p); return p; }
        public int Add(UltraStatusPanel panel) { InternalAdd(panel); bar.Sync(); return Count - 1; }
        public void AddRange(UltraStatusPanel[] panels) { foreach (UltraStatusPanel p in panels) InternalAdd(p); bar.Sync(); }
        public void Remove(UltraStatusPanel panel) { InternalRemove(panel); bar.Sync(); }
        public void Remove(string key) { if (Exists(key)) Remove(this[key]); }
        public void Clear() { InternalClear(); bar.Sync(); }
    }

    /// <summary>A status bar over StatusStrip; its Text shows when it has no panels.</summary>
    public partial class UltraStatusBar : StatusStrip, ISupportInitialize
    {
        private readonly ToolStripStatusLabel textLabel = new ToolStripStatusLabel { Spring = true, TextAlign = ContentAlignment.MiddleLeft };
        private StatusPanelsCollection panels;

        public UltraStatusBar()
        {
            SizingGrip = false;
            Dock = DockStyle.Bottom;
            Items.Add(textLabel);
        }

        public StatusPanelsCollection Panels { get { return panels ?? (panels = new StatusPanelsCollection(this)); } }
        public ViewStyle ViewStyle { get; set; }
        public bool UseAppStyling { get; set; } = true;

        public override string Text
        {
            get { return textLabel.Text; }
            set { textLabel.Text = value; }
        }

        internal void Sync()
        {
            Items.Clear();
            if (panels == null || panels.Count == 0 || !panelsVisible) { Items.Add(textLabel); return; }
            foreach (UltraStatusPanel panel in panels) Items.Add(panel.Label);
        }

        public void BeginInit() { }
        public void EndInit() { }
    }
}
