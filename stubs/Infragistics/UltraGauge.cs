// Stands in for Infragistics.UltraGauge.Resources (Infragistics' gauge object model) and the
// UltraGaugeEditor editors of its gauge designer: the gauge elements whose settings the
// product's gauge designer page (part 009) shows and edits, and the editors it uses.
using System;
using System.Drawing;
using System.Windows.Forms;
using Infragistics.Win.UltraWinEditors;

namespace Infragistics.UltraGauge.Resources
{
    public enum Measure { Percent, Pixels }
    public enum RadialLabelOrientation { Horizontal, Vertical, Radial, Circular }

    /// <summary>The shadow of an element: angle and depth.</summary>
    public class GaugeShadow
    {
        public double Angle { get; set; } = 45;
        public double Depth { get; set; }
    }

    public abstract class Axis { }

    public class NumericAxis : Axis
    {
        public double StartValue { get; set; }
        public double EndValue { get; set; } = 100;
        public double TickmarkInterval { get; set; } = 10;
    }

    public class TimeAxis : Axis
    {
        public DateTime StartValue { get; set; }
        public DateTime EndValue { get; set; }
        public TimeSpan TickmarkInterval { get; set; }
    }

    public abstract class GaugeScale
    {
        public Axis Axis { get; set; }
    }

    public class RadialGaugeScale : GaugeScale
    {
        public double StartAngle { get; set; }
        public double EndAngle { get; set; }
        public double InnerExtentStart { get; set; }
        public double InnerExtentEnd { get; set; }
        public double OuterExtent { get; set; }
        public GaugeShadow Shadow { get; } = new GaugeShadow();
    }

    public class LinearGaugeScale : GaugeScale
    {
        public double StartExtent { get; set; }
        public double EndExtent { get; set; }
        public double InnerExtent { get; set; }
        public double OuterExtent { get; set; }
    }

    public class GaugeScaleLabelsAppearance
    {
        public double PreTerminal { get; set; }
        public double PostInitial { get; set; }
        public double RotationAngle { get; set; }
        public double Extent { get; set; }
        public string FormatString { get; set; }
        public double Frequency { get; set; }
    }

    public class RadialGaugeScaleLabelsAppearance : GaugeScaleLabelsAppearance
    {
        public RadialLabelOrientation Orientation { get; set; }
        public double SpanMaximum { get; set; }
        public GaugeShadow Shadow { get; } = new GaugeShadow();
    }

    public class LinearGaugeScaleLabelsAppearance : GaugeScaleLabelsAppearance
    {
        public GaugeShadow Shadow { get; } = new GaugeShadow();
    }

    public class GaugeRange
    {
        public object StartValue { get; set; }
        public object EndValue { get; set; }
        public GaugeScale Scale { get; set; }
    }

    public class RadialGaugeRange : GaugeRange
    {
        public double InnerExtentStart { get; set; }
        public double InnerExtentEnd { get; set; }
        public double OuterExtent { get; set; }
        public GaugeShadow Shadow { get; } = new GaugeShadow();
    }

    public class LinearGaugeRange : GaugeRange
    {
        public double InnerExtent { get; set; }
        public double OuterExtent { get; set; }
        public GaugeShadow Shadow { get; } = new GaugeShadow();
    }

    public class GaugeScaleTickmarkAppearance
    {
        public double StartExtent { get; set; }
        public double EndExtent { get; set; }
        public double PreTerminal { get; set; }
        public double PostInitial { get; set; }
        public double Frequency { get; set; }
    }

    public class RadialGaugeScaleTickmarkAppearance : GaugeScaleTickmarkAppearance
    {
        public double StartWidth { get; set; }
        public double EndWidth { get; set; }
        public GaugeShadow Shadow { get; } = new GaugeShadow();
    }

    public class LinearGaugeScaleTickmarkAppearance : GaugeScaleTickmarkAppearance
    {
        public double StartWidth { get; set; }
        public double EndWidth { get; set; }
        public GaugeShadow Shadow { get; } = new GaugeShadow();
    }

    /// <summary>A needle: its shape and the value (and precision) it points at on its scale.</summary>
    public abstract class GaugeNeedle
    {
        public object Value { get; set; }
        public object Precision { get; set; }
        public GaugeScale Scale { get; set; }
        public double StartWidth { get; set; }
        public double MidWidth { get; set; }
        public double EndWidth { get; set; }
        public double StartExtent { get; set; }
        public double MidExtent { get; set; }
        public double EndExtent { get; set; }
        public GaugeShadow Shadow { get; } = new GaugeShadow();
    }

    public class RadialGaugeNeedle : GaugeNeedle
    {
        public Measure WidthMeasure { get; set; }
    }

    public class LinearGaugeNeedle : GaugeNeedle { }

    public class RadialGaugeNeedleAnchor
    {
        public double Extent { get; set; }
        public double Radius { get; set; }
        public Measure RadiusMeasure { get; set; }
        public double SpokeDepth { get; set; }
        public double SpokeSweep { get; set; }
    }

    /// <summary>A bar marker: the value (and precision) it fills up to on its scale.</summary>
    public abstract class GaugeBarMarker
    {
        public object Value { get; set; }
        public object Precision { get; set; }
        public GaugeScale Scale { get; set; }
        public double InnerExtent { get; set; }
        public double OuterExtent { get; set; }
        public double SegmentSpan { get; set; }
    }

    public class RadialGaugeBarMarker : GaugeBarMarker
    {
        public double StartAngle { get; set; }
    }

    public class LinearGaugeBarMarker : GaugeBarMarker
    {
        public double BulbSpan { get; set; }
        public double StartExtent { get; set; }
    }

    public class AnnotationLabel
    {
        public string FormatString { get; set; }
        public double RotationAngle { get; set; }
    }

    public class BoxAnnotation
    {
        public AnnotationLabel Label { get; } = new AnnotationLabel();
        public double CornerExtent { get; set; }
    }

    public class EllipseAnnotation
    {
        public AnnotationLabel Label { get; } = new AnnotationLabel();
    }

    public class ShadowGaugeEffect
    {
        public GaugeShadow Shadow { get; } = new GaugeShadow();
    }
}

namespace UltraGaugeEditor
{
    /// <summary>Which brush of an element a brush editor edits.</summary>
    public enum BrushType { Brush, StrokeBrush, ShadowBrush, ShadowStrokeBrush, AnnotationLabelBrush }

    /// <summary>Shows which element and which of its brushes is being edited.</summary>
    public class BrushEditor : UserControl
    {
        private readonly Label caption = new Label { Dock = DockStyle.Fill, TextAlign = ContentAlignment.MiddleLeft };
        public BrushEditor() { Controls.Add(caption); Height = 24; }
        public object Element { get; private set; }
        public BrushType BrushType { get; private set; }
        public void SetBrush(object element) { SetBrush(element, BrushType.Brush); }
        public void SetBrush(object element, BrushType brushType)
        {
            Element = element;
            BrushType = brushType;
            caption.Text = element == null ? string.Empty : brushType + " of " + element.GetType().Name;
        }
    }

    /// <summary>Shows the element whose font is edited.</summary>
    public class FontEditor : UserControl
    {
        private readonly Label caption = new Label { Dock = DockStyle.Fill, TextAlign = ContentAlignment.MiddleLeft };
        private object element;
        public FontEditor() { Controls.Add(caption); Height = 24; }
        public object Element { get { return element; } set { element = value; caption.Text = value == null ? string.Empty : "Font of " + value.GetType().Name; } }
    }

    /// <summary>Shows the element whose bounds are edited.</summary>
    public class BoundsEditor : UserControl
    {
        private readonly Label caption = new Label { Dock = DockStyle.Fill, TextAlign = ContentAlignment.MiddleLeft };
        private object element;
        public BoundsEditor() { Controls.Add(caption); Height = 24; }
        public object Element { get { return element; } set { element = value; caption.Text = value == null ? string.Empty : "Bounds of " + value.GetType().Name; } }
    }

    /// <summary>
    /// A number edited in a numeric editor or with a scroll bar beside it; the bar's range is
    /// ScrollBarMin..ScrollBarMax and SuspendScrolling keeps the bar from changing the value.
    /// </summary>
    public class ValueSpinner : UserControl
    {
        private readonly HScrollBar bar = new HScrollBar { Dock = DockStyle.Fill, Minimum = 0, Maximum = 100, LargeChange = 1 };
        private bool syncing;

        public ValueSpinner()
        {
            NumericEditor = new UltraNumericEditor { Dock = DockStyle.Left, Width = 70, NumericType = NumericType.Double };
            Controls.Add(bar);
            Controls.Add(NumericEditor);
            Height = 22;
            NumericEditor.ValueChanged += (s, e) =>
            {
                if (syncing) return;
                SyncBar();
                ValueChanged?.Invoke(this, EventArgs.Empty);
            };
            bar.ValueChanged += (s, e) =>
            {
                if (syncing || SuspendScrolling) return;
                Value = bar.Value;
            };
        }

        public event EventHandler ValueChanged;

        public UltraNumericEditor NumericEditor { get; }
        public bool SuspendScrolling { get; set; }
        public bool ButtonScrollBarVisible { get { return bar.Visible; } set { bar.Visible = value; } }
        public int ScrollBarMin { get { return bar.Minimum; } set { bar.Minimum = Math.Min(value, bar.Maximum); SyncBar(); } }
        public int ScrollBarMax { get { return bar.Maximum; } set { bar.Maximum = Math.Max(value, bar.Minimum); SyncBar(); } }

        public double Value
        {
            get { return Convert.ToDouble(NumericEditor.Value); }
            set { NumericEditor.Value = value; }
        }

        private void SyncBar()
        {
            syncing = true;
            try { bar.Value = (int)Math.Max(bar.Minimum, Math.Min(bar.Maximum, Value)); }
            finally { syncing = false; }
        }
    }

    /// <summary>A time span edited as days:hours:minutes:seconds.</summary>
    public class TimeSpanEditor : UltraTextEditor
    {
        /// <summary>The span (null when the text isn't one); a DateTime or TimeSpan shows as days:hours:minutes:seconds.</summary>
        public new object Value
        {
            get
            {
                string[] parts = (Text ?? string.Empty).Split(':');
                int[] numbers = new int[4];
                if (parts.Length != 4) return null;
                for (int i = 0; i < 4; i++) if (!int.TryParse(parts[i], out numbers[i])) return null;
                return new TimeSpan(numbers[0], numbers[1], numbers[2], numbers[3]);
            }
            set
            {
                TimeSpan? span = value is TimeSpan t ? t : value is DateTime d ? d.TimeOfDay : (TimeSpan?)null;
                Text = span.HasValue ? span.Value.Days + ":" + span.Value.Hours + ":" + span.Value.Minutes + ":" + span.Value.Seconds : string.Empty;
            }
        }
    }
}
