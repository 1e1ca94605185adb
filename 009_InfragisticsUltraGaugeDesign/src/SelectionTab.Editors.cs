/*
 * Gauge designer's selection page: one outer tab control whose pages each hold the editors for one
 * kind of gauge element, with nested tab controls that switch between numeric and time-axis
 * editors. Assigning Element stores the object, runs the update routine for its kind and selects
 * the outer page with the matching key, so the type tests in the setter and the keys passed to
 * AddPage must agree. Edits go back through scaleEditors_ValueChanged, which copies every scale
 * editor onto the selected scale, rebuilds its axis through ReadAxis and then raises ValueChanged.
 * SuspendUpdates stops both steps. InitializeComponent builds every control when the page is
 * constructed and lays them out with AddPage and Stack.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

using Infragistics.UltraGauge.Resources;
using Infragistics.Win.Misc;
using Infragistics.Win.UltraWinEditors;
using Infragistics.Win.UltraWinTabControl;
using UltraGaugeEditor;

namespace Infragistics.UltraGauge.Design
{
    /// <summary>
    /// The designer-made half of the gauge designer's selection page: its editors, their layout on
    /// the tab pages, the selected element and the change notification.
    /// </summary>
    public partial class SelectionTab
    {
        /// <summary>
        /// Owns the captions and group boxes that no page shows. InitializeComponent creates it
        /// before any control so that those controls can be added to it.
        /// </summary>
        private IContainer components = null;

        /// <summary>
        /// Numeric editors, one per property. Each prefix matches the element kind whose page or
        /// nested tab holds the editor; the scale and radial/linear numeric ones are wired to
        /// scaleEditors_ValueChanged.
        /// </summary>
        private ValueSpinner anchorExtent;
        private ValueSpinner anchorRadius;
        private ValueSpinner anchorSpokeDepth;
        private ValueSpinner anchorSpokeSweep;
        private ValueSpinner annotationCornerExtent;
        private ValueSpinner annotationRotationAngle;
        private ValueSpinner barInnerExtent;
        private ValueSpinner barOuterExtent;
        private ValueSpinner barPrecision;
        private ValueSpinner barSegmentSpan;
        private ValueSpinner barStartAngle;
        private ValueSpinner barStartExtent;
        private ValueSpinner barValue;
        private ValueSpinner dialCornerSplineTension;
        private ValueSpinner effectsAngle;
        private ValueSpinner effectsDepth;
        private ValueSpinner labelExtent;
        private ValueSpinner labelFrequency;
        private ValueSpinner labelPostInitial;
        private ValueSpinner labelPreTerminal;
        private ValueSpinner labelRotationAngle;
        private ValueSpinner labelSpanMax;
        private ValueSpinner linearNumericEnd;
        private ValueSpinner linearNumericInterval;
        private ValueSpinner linearNumericStart;
        private ValueSpinner linearRangeInnerExtent;
        private ValueSpinner linearRangeOuterExtent;
        private ValueSpinner needleEndExtent;
        private ValueSpinner needleEndWidth;
        private ValueSpinner needleMidExtent;
        private ValueSpinner needleMidWidth;
        private ValueSpinner needlePrecision;
        private ValueSpinner needleStartExtent;
        private ValueSpinner needleStartWidth;
        private ValueSpinner needleValue;
        private ValueSpinner radialNumericEnd;
        private ValueSpinner radialNumericInterval;
        private ValueSpinner radialNumericStart;
        private ValueSpinner rangeEnd;
        private ValueSpinner rangeInnerEnd;
        private ValueSpinner rangeInnerStart;
        private ValueSpinner rangeOuter;
        private ValueSpinner rangeStart;
        private ValueSpinner scaleEndAngle;
        private ValueSpinner scaleEndExtent;
        private ValueSpinner scaleInnerExtent;
        private ValueSpinner scaleInnerExtentEnd;
        private ValueSpinner scaleInnerExtentStart;
        private ValueSpinner scaleOuterExtent;
        private ValueSpinner scaleOuterExtentRadial;
        private ValueSpinner scaleStartAngle;
        private ValueSpinner scaleStartExtent;
        private ValueSpinner tickmarkEndExtent;
        private ValueSpinner tickmarkEndWidth;
        private ValueSpinner tickmarkFrequency;
        private ValueSpinner tickmarkPostInitial;
        private ValueSpinner tickmarkPreTerminal;
        private ValueSpinner tickmarkStartExtent;
        private ValueSpinner tickmarkStartWidth;
        /// <summary>
        /// Date editors for time axes and time-valued markers. The radial and linear start/end
        /// editors supply TimeAxis.StartValue and EndValue in ReadAxis through their DateTime
        /// property.
        /// </summary>
        private UltraDateTimeEditor barValueDateTime;
        private UltraDateTimeEditor needleValueDateTime;
        private UltraDateTimeEditor rangeEndDate;
        private UltraDateTimeEditor rangeStartDate;
        private UltraDateTimeEditor radialTimeStart;
        private UltraDateTimeEditor radialTimeEnd;
        private UltraDateTimeEditor linearTimeStart;
        private UltraDateTimeEditor linearTimeEnd;
        /// <summary>
        /// Precision editors on the timeAxis pages of the needle and bar nested tabs, beside the
        /// numeric needlePrecision and barPrecision.
        /// </summary>
        private TimeSpanEditor barPrecisionSpan;
        private TimeSpanEditor needlePrecisionSpan;
        private UltraTextEditor labelFormatString;
        private UltraTextEditor annotationFormatString;
        /// <summary>
        /// Hold a time axis's tick interval as text in days:hours:minutes:seconds form, which
        /// ReadAxis parses.
        /// </summary>
        private UltraTextEditor radialTimeInterval;
        private UltraTextEditor linearTimeInterval;
        /// <summary>
        /// The two axis-type combos carry items 0 None, 1 Numeric and 2 Time. ReadAxis tests
        /// SelectedIndex against those positions, so the Items.Add order in InitializeComponent
        /// must stay as it is.
        /// </summary>
        private UltraComboEditor linearAxisTypeCombo;
        private UltraComboEditor radialAxisTypeCombo;
        private UltraComboEditor labelOrientation;
        private UltraComboEditor needleMeasure;
        private UltraComboEditor anchorRadiusMeasure;
        /// <summary>
        /// ultraTabControl1 is the outer control whose page keys the Element setter selects. The
        /// others sit inside its pages, each with a numericAxis and a timeAxis page, except
        /// rangeSelectionTab, which has radialRange and linearRange pages.
        /// </summary>
        private UltraTabControl barMarkerTimeAxisTab;
        private UltraTabControl linearAxisTypeTab;
        private UltraTabControl needleTimeAxisTab;
        private UltraTabControl radialAxisTypeTab;
        private UltraTabControl rangeAxisTypeTab;
        private UltraTabControl rangeSelectionTab;
        private UltraTabControl ultraTabControl1;
        private BrushEditor appearanceBrushEditor;
        private BrushEditor appearanceStrokeEditor;
        private BrushEditor effectsBrush;
        private BrushEditor effectsStrokeEditor;
        private BrushEditor labelBrushEditor;
        private FontEditor labelFontEditor;
        private BoundsEditor annotationBounds;
        /// <summary>
        /// The numbered group boxes, together with gaugeLayoutMiscGroupBox and
        /// gaugeOrientationGroupBox, are on no page. radialRangeGroupBox, linearRangeGroupBox,
        /// annotationCornerExtentGroup and effectsShadowStroke each get a stack of editors in their
        /// Panel.
        /// </summary>
        private UltraExpandableGroupBox ultraExpandableGroupBox1;
        private UltraExpandableGroupBox ultraExpandableGroupBox2;
        private UltraExpandableGroupBox ultraExpandableGroupBox3;
        private UltraExpandableGroupBox ultraExpandableGroupBox4;
        private UltraExpandableGroupBox ultraExpandableGroupBox5;
        private UltraExpandableGroupBox ultraExpandableGroupBox6;
        private UltraExpandableGroupBox ultraExpandableGroupBox7;
        private UltraExpandableGroupBox ultraExpandableGroupBox8;
        private UltraExpandableGroupBox ultraExpandableGroupBox9;
        private UltraExpandableGroupBox ultraExpandableGroupBox10;
        private UltraExpandableGroupBox ultraExpandableGroupBox11;
        private UltraExpandableGroupBox ultraExpandableGroupBox12;
        private UltraExpandableGroupBox ultraExpandableGroupBox13;
        private UltraExpandableGroupBox ultraExpandableGroupBox14;
        private UltraExpandableGroupBox ultraExpandableGroupBox15;
        private UltraExpandableGroupBox ultraExpandableGroupBox16;
        private UltraExpandableGroupBox ultraExpandableGroupBox17;
        private UltraExpandableGroupBox ultraExpandableGroupBox18;
        private UltraExpandableGroupBox ultraExpandableGroupBox19;
        private UltraExpandableGroupBox ultraExpandableGroupBox20;
        private UltraExpandableGroupBox ultraExpandableGroupBox21;
        private UltraExpandableGroupBox ultraExpandableGroupBox22;
        private UltraExpandableGroupBox ultraExpandableGroupBox23;
        private UltraExpandableGroupBox ultraExpandableGroupBox24;
        private UltraExpandableGroupBox ultraExpandableGroupBox25;
        private UltraExpandableGroupBox ultraExpandableGroupBox26;
        private UltraExpandableGroupBox ultraExpandableGroupBox27;
        private UltraExpandableGroupBox ultraExpandableGroupBox28;
        private UltraExpandableGroupBox ultraExpandableGroupBox29;
        private UltraExpandableGroupBox ultraExpandableGroupBox30;
        private UltraExpandableGroupBox ultraExpandableGroupBox31;
        private UltraExpandableGroupBox ultraExpandableGroupBox32;
        private UltraExpandableGroupBox ultraExpandableGroupBox33;
        private UltraExpandableGroupBox ultraExpandableGroupBox34;
        private UltraExpandableGroupBox ultraExpandableGroupBox35;
        private UltraExpandableGroupBox ultraExpandableGroupBox36;
        private UltraExpandableGroupBox ultraExpandableGroupBox37;
        private UltraExpandableGroupBox ultraExpandableGroupBox38;
        private UltraExpandableGroupBox ultraExpandableGroupBox39;
        private UltraExpandableGroupBox ultraExpandableGroupBox40;
        private UltraExpandableGroupBox ultraExpandableGroupBox42;
        private UltraExpandableGroupBox gaugeLayoutMiscGroupBox;
        private UltraExpandableGroupBox gaugeOrientationGroupBox;
        private UltraExpandableGroupBox radialRangeGroupBox;
        private UltraExpandableGroupBox linearRangeGroupBox;
        private UltraExpandableGroupBox annotationCornerExtentGroup;
        private UltraExpandableGroupBox effectsShadowStroke;
        /// <summary>
        /// The numbered labels and gaugeSquareLabel are on no page. labelSpanMaxLabel,
        /// labelOrientationLabel, needleMeasureLabel, barStartExtentLabel and barMarkerMiscProp1
        /// are placed on pages next to the editors they caption.
        /// </summary>
        private UltraLabel ultraLabel1;
        private UltraLabel ultraLabel2;
        private UltraLabel ultraLabel3;
        private UltraLabel ultraLabel4;
        private UltraLabel ultraLabel5;
        private UltraLabel ultraLabel6;
        private UltraLabel ultraLabel7;
        private UltraLabel ultraLabel8;
        private UltraLabel ultraLabel9;
        private UltraLabel ultraLabel10;
        private UltraLabel ultraLabel11;
        private UltraLabel ultraLabel12;
        private UltraLabel ultraLabel13;
        private UltraLabel ultraLabel14;
        private UltraLabel ultraLabel15;
        private UltraLabel ultraLabel16;
        private UltraLabel ultraLabel17;
        private UltraLabel ultraLabel18;
        private UltraLabel ultraLabel19;
        private UltraLabel ultraLabel20;
        private UltraLabel ultraLabel22;
        private UltraLabel ultraLabel23;
        private UltraLabel ultraLabel24;
        private UltraLabel ultraLabel25;
        private UltraLabel ultraLabel26;
        private UltraLabel ultraLabel28;
        private UltraLabel ultraLabel29;
        private UltraLabel ultraLabel30;
        private UltraLabel ultraLabel31;
        private UltraLabel ultraLabel33;
        private UltraLabel ultraLabel34;
        private UltraLabel ultraLabel35;
        private UltraLabel ultraLabel36;
        private UltraLabel ultraLabel37;
        private UltraLabel ultraLabel38;
        private UltraLabel ultraLabel39;
        private UltraLabel ultraLabel40;
        private UltraLabel ultraLabel41;
        private UltraLabel ultraLabel42;
        private UltraLabel ultraLabel43;
        private UltraLabel ultraLabel44;
        private UltraLabel ultraLabel45;
        private UltraLabel ultraLabel46;
        private UltraLabel ultraLabel47;
        private UltraLabel ultraLabel48;
        private UltraLabel ultraLabel49;
        private UltraLabel ultraLabel50;
        private UltraLabel ultraLabel51;
        private UltraLabel ultraLabel52;
        private UltraLabel ultraLabel53;
        private UltraLabel ultraLabel54;
        private UltraLabel ultraLabel55;
        private UltraLabel ultraLabel56;
        private UltraLabel ultraLabel57;
        private UltraLabel ultraLabel58;
        private UltraLabel ultraLabel59;
        private UltraLabel ultraLabel61;
        private UltraLabel ultraLabel62;
        private UltraLabel ultraLabel63;
        private UltraLabel ultraLabel64;
        private UltraLabel ultraLabel65;
        private UltraLabel ultraLabel66;
        private UltraLabel ultraLabel67;
        private UltraLabel ultraLabel68;
        private UltraLabel ultraLabel69;
        private UltraLabel ultraLabel70;
        private UltraLabel ultraLabel71;
        private UltraLabel ultraLabel72;
        private UltraLabel ultraLabel73;
        private UltraLabel ultraLabel74;
        private UltraLabel ultraLabel75;
        private UltraLabel ultraLabel76;
        private UltraLabel ultraLabel77;
        private UltraLabel ultraLabel78;
        private UltraLabel ultraLabel79;
        private UltraLabel ultraLabel80;
        private UltraLabel ultraLabel81;
        private UltraLabel ultraLabel82;
        private UltraLabel ultraLabel83;
        private UltraLabel ultraLabel84;
        private UltraLabel ultraLabel85;
        private UltraLabel ultraLabel86;
        private UltraLabel ultraLabel87;
        private UltraLabel ultraLabel88;
        private UltraLabel ultraLabel89;
        private UltraLabel ultraLabel90;
        private UltraLabel ultraLabel91;
        private UltraLabel ultraLabel92;
        private UltraLabel ultraLabel93;
        private UltraLabel ultraLabel94;
        private UltraLabel ultraLabel95;
        private UltraLabel ultraLabel96;
        private UltraLabel ultraLabel102;
        private UltraLabel ultraLabel103;
        private UltraLabel labelSpanMaxLabel;
        private UltraLabel labelOrientationLabel;
        private UltraLabel needleMeasureLabel;
        private UltraLabel barStartExtentLabel;
        private UltraLabel barMarkerMiscProp1;
        private UltraLabel gaugeSquareLabel;

        /// <summary>
        /// Backing store for Element. The write-back handler casts it with as, so a null value or
        /// an element of another kind makes the scale write-back do nothing.
        /// </summary>
        private object element;

        public SelectionTab()
        {
            // Builds every control, page and handler, so the page keys that the Element setter
            // selects exist from this point on.
            InitializeComponent();
        }

        /// <summary>Raised when an editor changes a value of the selected element.</summary>
        public event EventHandler ValueChanged;

        /// <summary>While set, editor changes are not written back to the element.</summary>
        public bool SuspendUpdates { get; set; }

        /// <summary>
        /// The gauge element whose settings the page shows; setting it fills the editors and
        /// shows the page of the element's kind.
        /// </summary>
        public object Element
        {
            get { return element; }
            set
            {
                // Stored before the update routine runs, so that routine sees the new value
                // through element or Element. The setter never sets SuspendUpdates itself; a
                // caller that wants editor changes made during the update kept off the element
                // must set it around the assignment.
                element = value;
                // Stays null for null or for an object of no listed kind. In that case no update
                // routine runs and the selected page does not change, though element still holds
                // the new value.
                string page = null;
                // The first matching test wins, so an object that matches several types goes to
                // the earliest one. Both scale kinds share UpdateScaleLayout but select different
                // pages.
                if (value is RadialGaugeScale) { UpdateScaleLayout(); page = "scaleRadial"; }
                else if (value is LinearGaugeScale) { UpdateScaleLayout(); page = "scaleLinear"; }
                else if (value is GaugeScaleLabelsAppearance) { UpdateLabelLayout(); page = "labelsLayout"; }
                else if (value is GaugeRange) { UpdateRangeLayout(); page = "rangeLayout"; }
                else if (value is GaugeScaleTickmarkAppearance) { UpdateTickmarkLayout(); page = "tickmarkLayout"; }
                else if (value is GaugeNeedle) { UpdateNeedleLayout(); page = "needleLayout"; }
                else if (value is RadialGaugeNeedleAnchor) { UpdateAnchorLayout(); page = "anchorLayout"; }
                else if (value is GaugeBarMarker) { UpdateBarLayout(); page = "barLayout"; }
                else if (value is BoxAnnotation || value is EllipseAnnotation) { UpdateAnnotation(); page = "annotations"; }
                else if (value is ShadowGaugeEffect) { UpdateEffects(); page = "effects"; }
                // Each key here is one that AddPage gives ultraTabControl1 in InitializeComponent.
                // Renaming a page on only one side breaks this lookup.
                if (page != null) ultraTabControl1.Tabs[page].Selected = true;
            }
        }

        private void onValueChanged(EventArgs e)
        {
            // The null-conditional call does nothing when no handler is subscribed. The sender is
            // the whole page, not the editor that changed.
            ValueChanged?.Invoke(this, e);
        }

        /// <summary>Writes the scale editors (extents, angles and axis range) back to the selected scale.</summary>
        private void scaleEditors_ValueChanged(object sender, EventArgs e)
        {
            // Returns before writing anything and before raising ValueChanged, so suspended edits
            // leave both the element and the listeners untouched.
            if (SuspendUpdates) return;
            // Every scale editor shares this handler, so one change copies all five radial values
            // and the axis, not only the value of the editor that raised it. The linear block
            // below works the same way with its own editors.
            RadialGaugeScale radial = element as RadialGaugeScale;
            if (radial != null)
            {
                radial.StartAngle = scaleStartAngle.Value;
                radial.EndAngle = scaleEndAngle.Value;
                radial.InnerExtentStart = scaleInnerExtentStart.Value;
                radial.InnerExtentEnd = scaleInnerExtentEnd.Value;
                radial.OuterExtent = scaleOuterExtentRadial.Value;
                // For Numeric or Time, ReadAxis builds a new axis object on each call, so every
                // scale-editor change replaces the scale's axis rather than editing it.
                radial.Axis = ReadAxis(radialAxisTypeCombo, radial.Axis, radialNumericStart, radialNumericEnd, radialNumericInterval, radialTimeStart, radialTimeEnd, radialTimeInterval);
            }
            // Checked independently of the radial case. An element of neither kind skips both
            // blocks, but ValueChanged is still raised.
            LinearGaugeScale linear = element as LinearGaugeScale;
            if (linear != null)
            {
                linear.StartExtent = scaleStartExtent.Value;
                linear.EndExtent = scaleEndExtent.Value;
                linear.InnerExtent = scaleInnerExtent.Value;
                linear.OuterExtent = scaleOuterExtent.Value;
                linear.Axis = ReadAxis(linearAxisTypeCombo, linear.Axis, linearNumericStart, linearNumericEnd, linearNumericInterval, linearTimeStart, linearTimeEnd, linearTimeInterval);
            }
            onValueChanged(e);
        }

        /// <summary>The axis the combo and the axis editors describe (index 1 numeric, 2 time, else unchanged).</summary>
        private static Axis ReadAxis(UltraComboEditor combo, Axis current, ValueSpinner start, ValueSpinner end, ValueSpinner interval,
            UltraDateTimeEditor timeStart, UltraDateTimeEditor timeEnd, UltraTextEditor timeInterval)
        {
            // Example: with the combo on Numeric and the spinners at start 0, end 100 and interval
            // 10, the result is a NumericAxis from 0 to 100 with a tickmark every 10.
            if (combo.SelectedIndex == 1)
                return new NumericAxis { StartValue = start.Value, EndValue = end.Value, TickmarkInterval = interval.Value };
            if (combo.SelectedIndex == 2)
            {
                TimeAxis axis = new TimeAxis { StartValue = timeStart.DateTime, EndValue = timeEnd.DateTime };
                // Example: "1:02:30:00" splits into four integer parts and gives an interval of 1
                // day, 2 hours and 30 minutes. "02:30", or null text (made empty, so one part),
                // fails the four-part test. The old interval is then kept when the current axis is
                // a TimeAxis; otherwise the new TimeAxis keeps its own default.
                string[] parts = (timeInterval.Text ?? string.Empty).Split(':');
                int[] n = new int[4];
                // int.TryParse accepts a sign, so negative parts pass this test. A day count
                // beyond TimeSpan's range makes the TimeSpan constructor throw
                // ArgumentOutOfRangeException.
                if (parts.Length == 4 && int.TryParse(parts[0], out n[0]) && int.TryParse(parts[1], out n[1]) && int.TryParse(parts[2], out n[2]) && int.TryParse(parts[3], out n[3]))
                    axis.TickmarkInterval = new TimeSpan(n[0], n[1], n[2], n[3]);
                else if (current is TimeAxis old)
                    axis.TickmarkInterval = old.TickmarkInterval;
                return axis;
            }
            // None (index 0) and no selection (-1) both return the current axis unchanged, so
            // choosing None does not remove an existing axis.
            return current;
        }

        /// <summary>
        /// Runs in a fixed order: create every control, set the names, fill the combos, stack
        /// editors into the nested tabs and group boxes, place those into the outer pages, park the
        /// unshown captions in components, and wire the events last. Layout stays suspended
        /// throughout, and ResumeLayout(false) resumes it without forcing an immediate layout pass.
        /// The combo and enum items use the same string as both value and text, except for the
        /// axis-type combos, whose integer values are the positions that ReadAxis reads.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new Container();

            this.anchorExtent = new ValueSpinner();
            this.anchorRadius = new ValueSpinner();
            this.anchorSpokeDepth = new ValueSpinner();
            this.anchorSpokeSweep = new ValueSpinner();
            this.annotationCornerExtent = new ValueSpinner();
            this.annotationRotationAngle = new ValueSpinner();
            this.barInnerExtent = new ValueSpinner();
            this.barOuterExtent = new ValueSpinner();
            this.barPrecision = new ValueSpinner();
            this.barSegmentSpan = new ValueSpinner();
            this.barStartAngle = new ValueSpinner();
            this.barStartExtent = new ValueSpinner();
            this.barValue = new ValueSpinner();
            this.dialCornerSplineTension = new ValueSpinner();
            this.effectsAngle = new ValueSpinner();
            this.effectsDepth = new ValueSpinner();
            this.labelExtent = new ValueSpinner();
            this.labelFrequency = new ValueSpinner();
            this.labelPostInitial = new ValueSpinner();
            this.labelPreTerminal = new ValueSpinner();
            this.labelRotationAngle = new ValueSpinner();
            this.labelSpanMax = new ValueSpinner();
            this.linearNumericEnd = new ValueSpinner();
            this.linearNumericInterval = new ValueSpinner();
            this.linearNumericStart = new ValueSpinner();
            this.linearRangeInnerExtent = new ValueSpinner();
            this.linearRangeOuterExtent = new ValueSpinner();
            this.needleEndExtent = new ValueSpinner();
            this.needleEndWidth = new ValueSpinner();
            this.needleMidExtent = new ValueSpinner();
            this.needleMidWidth = new ValueSpinner();
            this.needlePrecision = new ValueSpinner();
            this.needleStartExtent = new ValueSpinner();
            this.needleStartWidth = new ValueSpinner();
            this.needleValue = new ValueSpinner();
            this.radialNumericEnd = new ValueSpinner();
            this.radialNumericInterval = new ValueSpinner();
            this.radialNumericStart = new ValueSpinner();
            this.rangeEnd = new ValueSpinner();
            this.rangeInnerEnd = new ValueSpinner();
            this.rangeInnerStart = new ValueSpinner();
            this.rangeOuter = new ValueSpinner();
            this.rangeStart = new ValueSpinner();
            this.scaleEndAngle = new ValueSpinner();
            this.scaleEndExtent = new ValueSpinner();
            this.scaleInnerExtent = new ValueSpinner();
            this.scaleInnerExtentEnd = new ValueSpinner();
            this.scaleInnerExtentStart = new ValueSpinner();
            this.scaleOuterExtent = new ValueSpinner();
            this.scaleOuterExtentRadial = new ValueSpinner();
            this.scaleStartAngle = new ValueSpinner();
            this.scaleStartExtent = new ValueSpinner();
            this.tickmarkEndExtent = new ValueSpinner();
            this.tickmarkEndWidth = new ValueSpinner();
            this.tickmarkFrequency = new ValueSpinner();
            this.tickmarkPostInitial = new ValueSpinner();
            this.tickmarkPreTerminal = new ValueSpinner();
            this.tickmarkStartExtent = new ValueSpinner();
            this.tickmarkStartWidth = new ValueSpinner();
            this.barValueDateTime = new UltraDateTimeEditor();
            this.needleValueDateTime = new UltraDateTimeEditor();
            this.rangeEndDate = new UltraDateTimeEditor();
            this.rangeStartDate = new UltraDateTimeEditor();
            this.radialTimeStart = new UltraDateTimeEditor();
            this.radialTimeEnd = new UltraDateTimeEditor();
            this.linearTimeStart = new UltraDateTimeEditor();
            this.linearTimeEnd = new UltraDateTimeEditor();
            this.barPrecisionSpan = new TimeSpanEditor();
            this.needlePrecisionSpan = new TimeSpanEditor();
            this.labelFormatString = new UltraTextEditor();
            this.annotationFormatString = new UltraTextEditor();
            this.radialTimeInterval = new UltraTextEditor();
            this.linearTimeInterval = new UltraTextEditor();
            this.linearAxisTypeCombo = new UltraComboEditor();
            this.radialAxisTypeCombo = new UltraComboEditor();
            this.labelOrientation = new UltraComboEditor();
            this.needleMeasure = new UltraComboEditor();
            this.anchorRadiusMeasure = new UltraComboEditor();
            this.barMarkerTimeAxisTab = new UltraTabControl();
            this.linearAxisTypeTab = new UltraTabControl();
            this.needleTimeAxisTab = new UltraTabControl();
            this.radialAxisTypeTab = new UltraTabControl();
            this.rangeAxisTypeTab = new UltraTabControl();
            this.rangeSelectionTab = new UltraTabControl();
            this.ultraTabControl1 = new UltraTabControl();
            this.appearanceBrushEditor = new BrushEditor();
            this.appearanceStrokeEditor = new BrushEditor();
            this.effectsBrush = new BrushEditor();
            this.effectsStrokeEditor = new BrushEditor();
            this.labelBrushEditor = new BrushEditor();
            this.labelFontEditor = new FontEditor();
            this.annotationBounds = new BoundsEditor();
            this.ultraExpandableGroupBox1 = new UltraExpandableGroupBox();
            this.ultraExpandableGroupBox2 = new UltraExpandableGroupBox();
            this.ultraExpandableGroupBox3 = new UltraExpandableGroupBox();
            this.ultraExpandableGroupBox4 = new UltraExpandableGroupBox();
            this.ultraExpandableGroupBox5 = new UltraExpandableGroupBox();
            this.ultraExpandableGroupBox6 = new UltraExpandableGroupBox();
            this.ultraExpandableGroupBox7 = new UltraExpandableGroupBox();
            this.ultraExpandableGroupBox8 = new UltraExpandableGroupBox();
            this.ultraExpandableGroupBox9 = new UltraExpandableGroupBox();
            this.ultraExpandableGroupBox10 = new UltraExpandableGroupBox();
            this.ultraExpandableGroupBox11 = new UltraExpandableGroupBox();
            this.ultraExpandableGroupBox12 = new UltraExpandableGroupBox();
            this.ultraExpandableGroupBox13 = new UltraExpandableGroupBox();
            this.ultraExpandableGroupBox14 = new UltraExpandableGroupBox();
            this.ultraExpandableGroupBox15 = new UltraExpandableGroupBox();
            this.ultraExpandableGroupBox16 = new UltraExpandableGroupBox();
            this.ultraExpandableGroupBox17 = new UltraExpandableGroupBox();
            this.ultraExpandableGroupBox18 = new UltraExpandableGroupBox();
            this.ultraExpandableGroupBox19 = new UltraExpandableGroupBox();
            this.ultraExpandableGroupBox20 = new UltraExpandableGroupBox();
            this.ultraExpandableGroupBox21 = new UltraExpandableGroupBox();
            this.ultraExpandableGroupBox22 = new UltraExpandableGroupBox();
            this.ultraExpandableGroupBox23 = new UltraExpandableGroupBox();
            this.ultraExpandableGroupBox24 = new UltraExpandableGroupBox();
            this.ultraExpandableGroupBox25 = new UltraExpandableGroupBox();
            this.ultraExpandableGroupBox26 = new UltraExpandableGroupBox();
            this.ultraExpandableGroupBox27 = new UltraExpandableGroupBox();
            this.ultraExpandableGroupBox28 = new UltraExpandableGroupBox();
            this.ultraExpandableGroupBox29 = new UltraExpandableGroupBox();
            this.ultraExpandableGroupBox30 = new UltraExpandableGroupBox();
            this.ultraExpandableGroupBox31 = new UltraExpandableGroupBox();
            this.ultraExpandableGroupBox32 = new UltraExpandableGroupBox();
            this.ultraExpandableGroupBox33 = new UltraExpandableGroupBox();
            this.ultraExpandableGroupBox34 = new UltraExpandableGroupBox();
            this.ultraExpandableGroupBox35 = new UltraExpandableGroupBox();
            this.ultraExpandableGroupBox36 = new UltraExpandableGroupBox();
            this.ultraExpandableGroupBox37 = new UltraExpandableGroupBox();
            this.ultraExpandableGroupBox38 = new UltraExpandableGroupBox();
            this.ultraExpandableGroupBox39 = new UltraExpandableGroupBox();
            this.ultraExpandableGroupBox40 = new UltraExpandableGroupBox();
            this.ultraExpandableGroupBox42 = new UltraExpandableGroupBox();
            this.gaugeLayoutMiscGroupBox = new UltraExpandableGroupBox();
            this.gaugeOrientationGroupBox = new UltraExpandableGroupBox();
            this.radialRangeGroupBox = new UltraExpandableGroupBox();
            this.linearRangeGroupBox = new UltraExpandableGroupBox();
            this.annotationCornerExtentGroup = new UltraExpandableGroupBox();
            this.effectsShadowStroke = new UltraExpandableGroupBox();
            this.ultraLabel1 = new UltraLabel();
            this.ultraLabel2 = new UltraLabel();
            this.ultraLabel3 = new UltraLabel();
            this.ultraLabel4 = new UltraLabel();
            this.ultraLabel5 = new UltraLabel();
            this.ultraLabel6 = new UltraLabel();
            this.ultraLabel7 = new UltraLabel();
            this.ultraLabel8 = new UltraLabel();
            this.ultraLabel9 = new UltraLabel();
            this.ultraLabel10 = new UltraLabel();
            this.ultraLabel11 = new UltraLabel();
            this.ultraLabel12 = new UltraLabel();
            this.ultraLabel13 = new UltraLabel();
            this.ultraLabel14 = new UltraLabel();
            this.ultraLabel15 = new UltraLabel();
            this.ultraLabel16 = new UltraLabel();
            this.ultraLabel17 = new UltraLabel();
            this.ultraLabel18 = new UltraLabel();
            this.ultraLabel19 = new UltraLabel();
            this.ultraLabel20 = new UltraLabel();
            this.ultraLabel22 = new UltraLabel();
            this.ultraLabel23 = new UltraLabel();
            this.ultraLabel24 = new UltraLabel();
            this.ultraLabel25 = new UltraLabel();
            this.ultraLabel26 = new UltraLabel();
            this.ultraLabel28 = new UltraLabel();
            this.ultraLabel29 = new UltraLabel();
            this.ultraLabel30 = new UltraLabel();
            this.ultraLabel31 = new UltraLabel();
            this.ultraLabel33 = new UltraLabel();
            this.ultraLabel34 = new UltraLabel();
            this.ultraLabel35 = new UltraLabel();
            this.ultraLabel36 = new UltraLabel();
            this.ultraLabel37 = new UltraLabel();
            this.ultraLabel38 = new UltraLabel();
            this.ultraLabel39 = new UltraLabel();
            this.ultraLabel40 = new UltraLabel();
            this.ultraLabel41 = new UltraLabel();
            this.ultraLabel42 = new UltraLabel();
            this.ultraLabel43 = new UltraLabel();
            this.ultraLabel44 = new UltraLabel();
            this.ultraLabel45 = new UltraLabel();
            this.ultraLabel46 = new UltraLabel();
            this.ultraLabel47 = new UltraLabel();
            this.ultraLabel48 = new UltraLabel();
            this.ultraLabel49 = new UltraLabel();
            this.ultraLabel50 = new UltraLabel();
            this.ultraLabel51 = new UltraLabel();
            this.ultraLabel52 = new UltraLabel();
            this.ultraLabel53 = new UltraLabel();
            this.ultraLabel54 = new UltraLabel();
            this.ultraLabel55 = new UltraLabel();
            this.ultraLabel56 = new UltraLabel();
            this.ultraLabel57 = new UltraLabel();
            this.ultraLabel58 = new UltraLabel();
            this.ultraLabel59 = new UltraLabel();
            this.ultraLabel61 = new UltraLabel();
            this.ultraLabel62 = new UltraLabel();
            this.ultraLabel63 = new UltraLabel();
            this.ultraLabel64 = new UltraLabel();
            this.ultraLabel65 = new UltraLabel();
            this.ultraLabel66 = new UltraLabel();
            this.ultraLabel67 = new UltraLabel();
            this.ultraLabel68 = new UltraLabel();
            this.ultraLabel69 = new UltraLabel();
            this.ultraLabel70 = new UltraLabel();
            this.ultraLabel71 = new UltraLabel();
            this.ultraLabel72 = new UltraLabel();
            this.ultraLabel73 = new UltraLabel();
            this.ultraLabel74 = new UltraLabel();
            this.ultraLabel75 = new UltraLabel();
            this.ultraLabel76 = new UltraLabel();
            this.ultraLabel77 = new UltraLabel();
            this.ultraLabel78 = new UltraLabel();
            this.ultraLabel79 = new UltraLabel();
            this.ultraLabel80 = new UltraLabel();
            this.ultraLabel81 = new UltraLabel();
            this.ultraLabel82 = new UltraLabel();
            this.ultraLabel83 = new UltraLabel();
            this.ultraLabel84 = new UltraLabel();
            this.ultraLabel85 = new UltraLabel();
            this.ultraLabel86 = new UltraLabel();
            this.ultraLabel87 = new UltraLabel();
            this.ultraLabel88 = new UltraLabel();
            this.ultraLabel89 = new UltraLabel();
            this.ultraLabel90 = new UltraLabel();
            this.ultraLabel91 = new UltraLabel();
            this.ultraLabel92 = new UltraLabel();
            this.ultraLabel93 = new UltraLabel();
            this.ultraLabel94 = new UltraLabel();
            this.ultraLabel95 = new UltraLabel();
            this.ultraLabel96 = new UltraLabel();
            this.ultraLabel102 = new UltraLabel();
            this.ultraLabel103 = new UltraLabel();
            this.labelSpanMaxLabel = new UltraLabel();
            this.labelOrientationLabel = new UltraLabel();
            this.needleMeasureLabel = new UltraLabel();
            this.barStartExtentLabel = new UltraLabel();
            this.barMarkerMiscProp1 = new UltraLabel();
            this.gaugeSquareLabel = new UltraLabel();
            this.SuspendLayout();
            this.anchorExtent.Name = "anchorExtent";
            this.anchorRadius.Name = "anchorRadius";
            this.anchorSpokeDepth.Name = "anchorSpokeDepth";
            this.anchorSpokeSweep.Name = "anchorSpokeSweep";
            this.annotationCornerExtent.Name = "annotationCornerExtent";
            this.annotationRotationAngle.Name = "annotationRotationAngle";
            this.barInnerExtent.Name = "barInnerExtent";
            this.barOuterExtent.Name = "barOuterExtent";
            this.barPrecision.Name = "barPrecision";
            this.barSegmentSpan.Name = "barSegmentSpan";
            this.barStartAngle.Name = "barStartAngle";
            this.barStartExtent.Name = "barStartExtent";
            this.barValue.Name = "barValue";
            this.dialCornerSplineTension.Name = "dialCornerSplineTension";
            this.effectsAngle.Name = "effectsAngle";
            this.effectsDepth.Name = "effectsDepth";
            this.labelExtent.Name = "labelExtent";
            this.labelFrequency.Name = "labelFrequency";
            this.labelPostInitial.Name = "labelPostInitial";
            this.labelPreTerminal.Name = "labelPreTerminal";
            this.labelRotationAngle.Name = "labelRotationAngle";
            this.labelSpanMax.Name = "labelSpanMax";
            this.linearNumericEnd.Name = "linearNumericEnd";
            this.linearNumericInterval.Name = "linearNumericInterval";
            this.linearNumericStart.Name = "linearNumericStart";
            this.linearRangeInnerExtent.Name = "linearRangeInnerExtent";
            this.linearRangeOuterExtent.Name = "linearRangeOuterExtent";
            this.needleEndExtent.Name = "needleEndExtent";
            this.needleEndWidth.Name = "needleEndWidth";
            this.needleMidExtent.Name = "needleMidExtent";
            this.needleMidWidth.Name = "needleMidWidth";
            this.needlePrecision.Name = "needlePrecision";
            this.needleStartExtent.Name = "needleStartExtent";
            this.needleStartWidth.Name = "needleStartWidth";
            this.needleValue.Name = "needleValue";
            this.radialNumericEnd.Name = "radialNumericEnd";
            this.radialNumericInterval.Name = "radialNumericInterval";
            this.radialNumericStart.Name = "radialNumericStart";
            this.rangeEnd.Name = "rangeEnd";
            this.rangeInnerEnd.Name = "rangeInnerEnd";
            this.rangeInnerStart.Name = "rangeInnerStart";
            this.rangeOuter.Name = "rangeOuter";
            this.rangeStart.Name = "rangeStart";
            this.scaleEndAngle.Name = "scaleEndAngle";
            this.scaleEndExtent.Name = "scaleEndExtent";
            this.scaleInnerExtent.Name = "scaleInnerExtent";
            this.scaleInnerExtentEnd.Name = "scaleInnerExtentEnd";
            this.scaleInnerExtentStart.Name = "scaleInnerExtentStart";
            this.scaleOuterExtent.Name = "scaleOuterExtent";
            this.scaleOuterExtentRadial.Name = "scaleOuterExtentRadial";
            this.scaleStartAngle.Name = "scaleStartAngle";
            this.scaleStartExtent.Name = "scaleStartExtent";
            this.tickmarkEndExtent.Name = "tickmarkEndExtent";
            this.tickmarkEndWidth.Name = "tickmarkEndWidth";
            this.tickmarkFrequency.Name = "tickmarkFrequency";
            this.tickmarkPostInitial.Name = "tickmarkPostInitial";
            this.tickmarkPreTerminal.Name = "tickmarkPreTerminal";
            this.tickmarkStartExtent.Name = "tickmarkStartExtent";
            this.tickmarkStartWidth.Name = "tickmarkStartWidth";
            this.barValueDateTime.Name = "barValueDateTime";
            this.needleValueDateTime.Name = "needleValueDateTime";
            this.rangeEndDate.Name = "rangeEndDate";
            this.rangeStartDate.Name = "rangeStartDate";
            this.radialTimeStart.Name = "radialTimeStart";
            this.radialTimeEnd.Name = "radialTimeEnd";
            this.linearTimeStart.Name = "linearTimeStart";
            this.linearTimeEnd.Name = "linearTimeEnd";
            this.barPrecisionSpan.Name = "barPrecisionSpan";
            this.needlePrecisionSpan.Name = "needlePrecisionSpan";
            this.labelFormatString.Name = "labelFormatString";
            this.annotationFormatString.Name = "annotationFormatString";
            this.radialTimeInterval.Name = "radialTimeInterval";
            this.linearTimeInterval.Name = "linearTimeInterval";
            this.linearAxisTypeCombo.Name = "linearAxisTypeCombo";
            this.radialAxisTypeCombo.Name = "radialAxisTypeCombo";
            this.labelOrientation.Name = "labelOrientation";
            this.needleMeasure.Name = "needleMeasure";
            this.anchorRadiusMeasure.Name = "anchorRadiusMeasure";
            this.barMarkerTimeAxisTab.Name = "barMarkerTimeAxisTab";
            this.linearAxisTypeTab.Name = "linearAxisTypeTab";
            this.needleTimeAxisTab.Name = "needleTimeAxisTab";
            this.radialAxisTypeTab.Name = "radialAxisTypeTab";
            this.rangeAxisTypeTab.Name = "rangeAxisTypeTab";
            this.rangeSelectionTab.Name = "rangeSelectionTab";
            this.ultraTabControl1.Name = "ultraTabControl1";
            this.appearanceBrushEditor.Name = "appearanceBrushEditor";
            this.appearanceStrokeEditor.Name = "appearanceStrokeEditor";
            this.effectsBrush.Name = "effectsBrush";
            this.effectsStrokeEditor.Name = "effectsStrokeEditor";
            this.labelBrushEditor.Name = "labelBrushEditor";
            this.labelFontEditor.Name = "labelFontEditor";
            this.annotationBounds.Name = "annotationBounds";
            this.ultraExpandableGroupBox1.Name = "ultraExpandableGroupBox1";
            this.ultraExpandableGroupBox2.Name = "ultraExpandableGroupBox2";
            this.ultraExpandableGroupBox3.Name = "ultraExpandableGroupBox3";
            this.ultraExpandableGroupBox4.Name = "ultraExpandableGroupBox4";
            this.ultraExpandableGroupBox5.Name = "ultraExpandableGroupBox5";
            this.ultraExpandableGroupBox6.Name = "ultraExpandableGroupBox6";
            this.ultraExpandableGroupBox7.Name = "ultraExpandableGroupBox7";
            this.ultraExpandableGroupBox8.Name = "ultraExpandableGroupBox8";
            this.ultraExpandableGroupBox9.Name = "ultraExpandableGroupBox9";
            this.ultraExpandableGroupBox10.Name = "ultraExpandableGroupBox10";
            this.ultraExpandableGroupBox11.Name = "ultraExpandableGroupBox11";
            this.ultraExpandableGroupBox12.Name = "ultraExpandableGroupBox12";
            this.ultraExpandableGroupBox13.Name = "ultraExpandableGroupBox13";
            this.ultraExpandableGroupBox14.Name = "ultraExpandableGroupBox14";
            this.ultraExpandableGroupBox15.Name = "ultraExpandableGroupBox15";
            this.ultraExpandableGroupBox16.Name = "ultraExpandableGroupBox16";
            this.ultraExpandableGroupBox17.Name = "ultraExpandableGroupBox17";
            this.ultraExpandableGroupBox18.Name = "ultraExpandableGroupBox18";
            this.ultraExpandableGroupBox19.Name = "ultraExpandableGroupBox19";
            this.ultraExpandableGroupBox20.Name = "ultraExpandableGroupBox20";
            this.ultraExpandableGroupBox21.Name = "ultraExpandableGroupBox21";
            this.ultraExpandableGroupBox22.Name = "ultraExpandableGroupBox22";
            this.ultraExpandableGroupBox23.Name = "ultraExpandableGroupBox23";
            this.ultraExpandableGroupBox24.Name = "ultraExpandableGroupBox24";
            this.ultraExpandableGroupBox25.Name = "ultraExpandableGroupBox25";
            this.ultraExpandableGroupBox26.Name = "ultraExpandableGroupBox26";
            this.ultraExpandableGroupBox27.Name = "ultraExpandableGroupBox27";
            this.ultraExpandableGroupBox28.Name = "ultraExpandableGroupBox28";
            this.ultraExpandableGroupBox29.Name = "ultraExpandableGroupBox29";
            this.ultraExpandableGroupBox30.Name = "ultraExpandableGroupBox30";
            this.ultraExpandableGroupBox31.Name = "ultraExpandableGroupBox31";
            this.ultraExpandableGroupBox32.Name = "ultraExpandableGroupBox32";
            this.ultraExpandableGroupBox33.Name = "ultraExpandableGroupBox33";
            this.ultraExpandableGroupBox34.Name = "ultraExpandableGroupBox34";
            this.ultraExpandableGroupBox35.Name = "ultraExpandableGroupBox35";
            this.ultraExpandableGroupBox36.Name = "ultraExpandableGroupBox36";
            this.ultraExpandableGroupBox37.Name = "ultraExpandableGroupBox37";
            this.ultraExpandableGroupBox38.Name = "ultraExpandableGroupBox38";
            this.ultraExpandableGroupBox39.Name = "ultraExpandableGroupBox39";
            this.ultraExpandableGroupBox40.Name = "ultraExpandableGroupBox40";
            this.ultraExpandableGroupBox42.Name = "ultraExpandableGroupBox42";
            this.gaugeLayoutMiscGroupBox.Name = "gaugeLayoutMiscGroupBox";
            this.gaugeOrientationGroupBox.Name = "gaugeOrientationGroupBox";
            this.radialRangeGroupBox.Name = "radialRangeGroupBox";
            this.linearRangeGroupBox.Name = "linearRangeGroupBox";
            this.annotationCornerExtentGroup.Name = "annotationCornerExtentGroup";
            this.effectsShadowStroke.Name = "effectsShadowStroke";
            this.ultraLabel1.Name = "ultraLabel1";
            this.ultraLabel2.Name = "ultraLabel2";
            this.ultraLabel3.Name = "ultraLabel3";
            this.ultraLabel4.Name = "ultraLabel4";
            this.ultraLabel5.Name = "ultraLabel5";
            this.ultraLabel6.Name = "ultraLabel6";
            this.ultraLabel7.Name = "ultraLabel7";
            this.ultraLabel8.Name = "ultraLabel8";
            this.ultraLabel9.Name = "ultraLabel9";
            this.ultraLabel10.Name = "ultraLabel10";
            this.ultraLabel11.Name = "ultraLabel11";
            this.ultraLabel12.Name = "ultraLabel12";
            this.ultraLabel13.Name = "ultraLabel13";
            this.ultraLabel14.Name = "ultraLabel14";
            this.ultraLabel15.Name = "ultraLabel15";
            this.ultraLabel16.Name = "ultraLabel16";
            this.ultraLabel17.Name = "ultraLabel17";
            this.ultraLabel18.Name = "ultraLabel18";
            this.ultraLabel19.Name = "ultraLabel19";
            this.ultraLabel20.Name = "ultraLabel20";
            this.ultraLabel22.Name = "ultraLabel22";
            this.ultraLabel23.Name = "ultraLabel23";
            this.ultraLabel24.Name = "ultraLabel24";
            this.ultraLabel25.Name = "ultraLabel25";
            this.ultraLabel26.Name = "ultraLabel26";
            this.ultraLabel28.Name = "ultraLabel28";
            this.ultraLabel29.Name = "ultraLabel29";
            this.ultraLabel30.Name = "ultraLabel30";
            this.ultraLabel31.Name = "ultraLabel31";
            this.ultraLabel33.Name = "ultraLabel33";
            this.ultraLabel34.Name = "ultraLabel34";
            this.ultraLabel35.Name = "ultraLabel35";
            this.ultraLabel36.Name = "ultraLabel36";
            this.ultraLabel37.Name = "ultraLabel37";
            this.ultraLabel38.Name = "ultraLabel38";
            this.ultraLabel39.Name = "ultraLabel39";
            this.ultraLabel40.Name = "ultraLabel40";
            this.ultraLabel41.Name = "ultraLabel41";
            this.ultraLabel42.Name = "ultraLabel42";
            this.ultraLabel43.Name = "ultraLabel43";
            this.ultraLabel44.Name = "ultraLabel44";
            this.ultraLabel45.Name = "ultraLabel45";
            this.ultraLabel46.Name = "ultraLabel46";
            this.ultraLabel47.Name = "ultraLabel47";
            this.ultraLabel48.Name = "ultraLabel48";
            this.ultraLabel49.Name = "ultraLabel49";
            this.ultraLabel50.Name = "ultraLabel50";
            this.ultraLabel51.Name = "ultraLabel51";
            this.ultraLabel52.Name = "ultraLabel52";
            this.ultraLabel53.Name = "ultraLabel53";
            this.ultraLabel54.Name = "ultraLabel54";
            this.ultraLabel55.Name = "ultraLabel55";
            this.ultraLabel56.Name = "ultraLabel56";
            this.ultraLabel57.Name = "ultraLabel57";
            this.ultraLabel58.Name = "ultraLabel58";
            this.ultraLabel59.Name = "ultraLabel59";
            this.ultraLabel61.Name = "ultraLabel61";
            this.ultraLabel62.Name = "ultraLabel62";
            this.ultraLabel63.Name = "ultraLabel63";
            this.ultraLabel64.Name = "ultraLabel64";
            this.ultraLabel65.Name = "ultraLabel65";
            this.ultraLabel66.Name = "ultraLabel66";
            this.ultraLabel67.Name = "ultraLabel67";
            this.ultraLabel68.Name = "ultraLabel68";
            this.ultraLabel69.Name = "ultraLabel69";
            this.ultraLabel70.Name = "ultraLabel70";
            this.ultraLabel71.Name = "ultraLabel71";
            this.ultraLabel72.Name = "ultraLabel72";
            this.ultraLabel73.Name = "ultraLabel73";
            this.ultraLabel74.Name = "ultraLabel74";
            this.ultraLabel75.Name = "ultraLabel75";
            this.ultraLabel76.Name = "ultraLabel76";
            this.ultraLabel77.Name = "ultraLabel77";
            this.ultraLabel78.Name = "ultraLabel78";
            this.ultraLabel79.Name = "ultraLabel79";
            this.ultraLabel80.Name = "ultraLabel80";
            this.ultraLabel81.Name = "ultraLabel81";
            this.ultraLabel82.Name = "ultraLabel82";
            this.ultraLabel83.Name = "ultraLabel83";
            this.ultraLabel84.Name = "ultraLabel84";
            this.ultraLabel85.Name = "ultraLabel85";
            this.ultraLabel86.Name = "ultraLabel86";
            this.ultraLabel87.Name = "ultraLabel87";
            this.ultraLabel88.Name = "ultraLabel88";
            this.ultraLabel89.Name = "ultraLabel89";
            this.ultraLabel90.Name = "ultraLabel90";
            this.ultraLabel91.Name = "ultraLabel91";
            this.ultraLabel92.Name = "ultraLabel92";
            this.ultraLabel93.Name = "ultraLabel93";
            this.ultraLabel94.Name = "ultraLabel94";
            this.ultraLabel95.Name = "ultraLabel95";
            this.ultraLabel96.Name = "ultraLabel96";
            this.ultraLabel102.Name = "ultraLabel102";
            this.ultraLabel103.Name = "ultraLabel103";
            this.labelSpanMaxLabel.Name = "labelSpanMaxLabel";
            this.labelOrientationLabel.Name = "labelOrientationLabel";
            this.needleMeasureLabel.Name = "needleMeasureLabel";
            this.barStartExtentLabel.Name = "barStartExtentLabel";
            this.barMarkerMiscProp1.Name = "barMarkerMiscProp1";
            this.gaugeSquareLabel.Name = "gaugeSquareLabel";
            this.linearAxisTypeCombo.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList;
            this.linearAxisTypeCombo.Items.Add(0, "None");
            this.linearAxisTypeCombo.Items.Add(1, "Numeric");
            this.linearAxisTypeCombo.Items.Add(2, "Time");
            this.radialAxisTypeCombo.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList;
            this.radialAxisTypeCombo.Items.Add(0, "None");
            this.radialAxisTypeCombo.Items.Add(1, "Numeric");
            this.radialAxisTypeCombo.Items.Add(2, "Time");
            foreach (string name in Enum.GetNames(typeof(RadialLabelOrientation))) this.labelOrientation.Items.Add(name, name);
            foreach (string name in Enum.GetNames(typeof(Measure))) this.needleMeasure.Items.Add(name, name);
            foreach (string name in Enum.GetNames(typeof(Measure))) this.anchorRadiusMeasure.Items.Add(name, name);
            AddPage(this.radialAxisTypeTab, "numericAxis", this.radialNumericStart, this.radialNumericEnd, this.radialNumericInterval);
            AddPage(this.radialAxisTypeTab, "timeAxis", this.radialTimeStart, this.radialTimeEnd, this.radialTimeInterval);
            AddPage(this.linearAxisTypeTab, "numericAxis", this.linearNumericStart, this.linearNumericEnd, this.linearNumericInterval);
            AddPage(this.linearAxisTypeTab, "timeAxis", this.linearTimeStart, this.linearTimeEnd, this.linearTimeInterval);
            AddPage(this.rangeAxisTypeTab, "numericAxis", this.rangeStart, this.rangeEnd);
            AddPage(this.rangeAxisTypeTab, "timeAxis", this.rangeStartDate, this.rangeEndDate);
            AddPage(this.rangeSelectionTab, "radialRange", this.radialRangeGroupBox);
            AddPage(this.rangeSelectionTab, "linearRange", this.linearRangeGroupBox);
            AddPage(this.needleTimeAxisTab, "numericAxis", this.needleValue, this.needlePrecision);
            AddPage(this.needleTimeAxisTab, "timeAxis", this.needleValueDateTime, this.needlePrecisionSpan);
            AddPage(this.barMarkerTimeAxisTab, "numericAxis", this.barValue, this.barPrecision);
            AddPage(this.barMarkerTimeAxisTab, "timeAxis", this.barValueDateTime, this.barPrecisionSpan);
            Stack(this.radialRangeGroupBox.Panel, this.rangeInnerStart, this.rangeInnerEnd, this.rangeOuter);
            Stack(this.linearRangeGroupBox.Panel, this.linearRangeInnerExtent, this.linearRangeOuterExtent);
            Stack(this.annotationCornerExtentGroup.Panel, this.annotationCornerExtent);
            Stack(this.effectsShadowStroke.Panel, this.effectsStrokeEditor);
            AddPage(this.ultraTabControl1, "gaugeLayout", new Control[0]);
            AddPage(this.ultraTabControl1, "gaugeLayout2", new Control[0]);
            AddPage(this.ultraTabControl1, "dialLayout", this.dialCornerSplineTension);
            AddPage(this.ultraTabControl1, "scaleRadial", this.scaleStartAngle, this.scaleEndAngle, this.scaleInnerExtentStart, this.scaleInnerExtentEnd, this.scaleOuterExtentRadial, this.radialAxisTypeCombo, this.radialAxisTypeTab);
            AddPage(this.ultraTabControl1, "scaleLinear", this.scaleStartExtent, this.scaleEndExtent, this.scaleInnerExtent, this.scaleOuterExtent, this.linearAxisTypeCombo, this.linearAxisTypeTab);
            AddPage(this.ultraTabControl1, "labelsLayout", this.labelPreTerminal, this.labelPostInitial, this.labelRotationAngle, this.labelExtent, this.labelFormatString, this.labelFrequency, this.labelSpanMaxLabel, this.labelSpanMax, this.labelOrientationLabel, this.labelOrientation);
            AddPage(this.ultraTabControl1, "rangeLayout", this.rangeAxisTypeTab, this.rangeSelectionTab);
            AddPage(this.ultraTabControl1, "tickmarkLayout", this.tickmarkStartExtent, this.tickmarkEndExtent, this.tickmarkPreTerminal, this.tickmarkPostInitial, this.tickmarkFrequency, this.tickmarkStartWidth, this.tickmarkEndWidth);
            AddPage(this.ultraTabControl1, "needleLayout", this.needleMeasureLabel, this.needleMeasure, this.needleStartWidth, this.needleMidWidth, this.needleEndWidth, this.needleTimeAxisTab, this.needleStartExtent, this.needleMidExtent, this.needleEndExtent);
            AddPage(this.ultraTabControl1, "barLayout", this.barMarkerTimeAxisTab, this.barMarkerMiscProp1, this.barStartAngle, this.barInnerExtent, this.barOuterExtent, this.barSegmentSpan, this.barStartExtentLabel, this.barStartExtent);
            AddPage(this.ultraTabControl1, "anchorLayout", this.anchorExtent, this.anchorRadius, this.anchorRadiusMeasure, this.anchorSpokeDepth, this.anchorSpokeSweep);
            AddPage(this.ultraTabControl1, "annotations", this.annotationBounds, this.annotationFormatString, this.annotationRotationAngle, this.annotationCornerExtentGroup);
            AddPage(this.ultraTabControl1, "appearance", this.appearanceBrushEditor, this.appearanceStrokeEditor);
            AddPage(this.ultraTabControl1, "digitAppearance", new Control[0]);
            AddPage(this.ultraTabControl1, "labelsAppearance", this.labelBrushEditor, this.labelFontEditor);
            AddPage(this.ultraTabControl1, "effects", this.effectsAngle, this.effectsDepth, this.effectsBrush, this.effectsShadowStroke);
            // Captions and group boxes this layout doesn't show: SelectionTab_Load still sets
            // their texts, and they are disposed with the page.
            foreach (Control spare in new Control[] { this.ultraLabel1, this.ultraLabel2, this.ultraLabel3, this.ultraLabel4, this.ultraLabel5, this.ultraLabel6, this.ultraLabel7, this.ultraLabel8, this.ultraLabel9, this.ultraLabel10, this.ultraLabel11, this.ultraLabel12, this.ultraLabel13, this.ultraLabel14, this.ultraLabel15, this.ultraLabel16, this.ultraLabel17, this.ultraLabel18, this.ultraLabel19, this.ultraLabel20, this.ultraLabel22, this.ultraLabel23, this.ultraLabel24, this.ultraLabel25, this.ultraLabel26, this.ultraLabel28, this.ultraLabel29, this.ultraLabel30, this.ultraLabel31, this.ultraLabel33, this.ultraLabel34, this.ultraLabel35, this.ultraLabel36, this.ultraLabel37, this.ultraLabel38, this.ultraLabel39, this.ultraLabel40, this.ultraLabel41, this.ultraLabel42, this.ultraLabel43, this.ultraLabel44, this.ultraLabel45, this.ultraLabel46, this.ultraLabel47, this.ultraLabel48, this.ultraLabel49, this.ultraLabel50, this.ultraLabel51, this.ultraLabel52, this.ultraLabel53, this.ultraLabel54, this.ultraLabel55, this.ultraLabel56, this.ultraLabel57, this.ultraLabel58, this.ultraLabel59, this.ultraLabel61, this.ultraLabel62, this.ultraLabel63, this.ultraLabel64, this.ultraLabel65, this.ultraLabel66, this.ultraLabel67, this.ultraLabel68, this.ultraLabel69, this.ultraLabel70, this.ultraLabel71, this.ultraLabel72, this.ultraLabel73, this.ultraLabel74, this.ultraLabel75, this.ultraLabel76, this.ultraLabel77, this.ultraLabel78, this.ultraLabel79, this.ultraLabel80, this.ultraLabel81, this.ultraLabel82, this.ultraLabel83, this.ultraLabel84, this.ultraLabel85, this.ultraLabel86, this.ultraLabel87, this.ultraLabel88, this.ultraLabel89, this.ultraLabel90, this.ultraLabel91, this.ultraLabel92, this.ultraLabel93, this.ultraLabel94, this.ultraLabel95, this.ultraLabel96, this.ultraLabel102, this.ultraLabel103, this.gaugeSquareLabel, this.ultraExpandableGroupBox1, this.ultraExpandableGroupBox2, this.ultraExpandableGroupBox3, this.ultraExpandableGroupBox4, this.ultraExpandableGroupBox5, this.ultraExpandableGroupBox6, this.ultraExpandableGroupBox7, this.ultraExpandableGroupBox8, this.ultraExpandableGroupBox9, this.ultraExpandableGroupBox10, this.ultraExpandableGroupBox11, this.ultraExpandableGroupBox12, this.ultraExpandableGroupBox13, this.ultraExpandableGroupBox14, this.ultraExpandableGroupBox15, this.ultraExpandableGroupBox16, this.ultraExpandableGroupBox17, this.ultraExpandableGroupBox18, this.ultraExpandableGroupBox19, this.ultraExpandableGroupBox20, this.ultraExpandableGroupBox21, this.ultraExpandableGroupBox22, this.ultraExpandableGroupBox23, this.ultraExpandableGroupBox24, this.ultraExpandableGroupBox25, this.ultraExpandableGroupBox26, this.ultraExpandableGroupBox27, this.ultraExpandableGroupBox28, this.ultraExpandableGroupBox29, this.ultraExpandableGroupBox30, this.ultraExpandableGroupBox31, this.ultraExpandableGroupBox32, this.ultraExpandableGroupBox33, this.ultraExpandableGroupBox34, this.ultraExpandableGroupBox35, this.ultraExpandableGroupBox36, this.ultraExpandableGroupBox37, this.ultraExpandableGroupBox38, this.ultraExpandableGroupBox39, this.ultraExpandableGroupBox40, this.ultraExpandableGroupBox42, this.gaugeLayoutMiscGroupBox, this.gaugeOrientationGroupBox }) this.components.Add(spare);
            this.ultraTabControl1.Dock = DockStyle.Fill;
            this.ultraTabControl1.SelectedTabChanged += new SelectedTabChangedEventHandler(this.ultraTabControl1_SelectedTabChanged);
            // The scale's own editors write back to the selected scale.
            foreach (ValueSpinner scaleEditor in new[] { this.scaleStartAngle, this.scaleEndAngle, this.scaleInnerExtentStart, this.scaleInnerExtentEnd, this.scaleOuterExtentRadial, this.scaleStartExtent, this.scaleEndExtent, this.scaleInnerExtent, this.scaleOuterExtent, this.radialNumericStart, this.radialNumericEnd, this.radialNumericInterval, this.linearNumericStart, this.linearNumericEnd, this.linearNumericInterval })
                scaleEditor.ValueChanged += new EventHandler(this.scaleEditors_ValueChanged);
            foreach (Control timeEditor in new Control[] { this.radialTimeStart, this.radialTimeEnd, this.linearTimeStart, this.linearTimeEnd })
                ((UltraDateTimeEditor)timeEditor).ValueChanged += new EventHandler(this.scaleEditors_ValueChanged);
            this.radialTimeInterval.ValueChanged += new EventHandler(this.scaleEditors_ValueChanged);
            this.linearTimeInterval.ValueChanged += new EventHandler(this.scaleEditors_ValueChanged);
            this.linearAxisTypeCombo.ValueChanged += new EventHandler(this.linearAxisTypeCombo_ValueChanged);
            this.radialAxisTypeCombo.ValueChanged += new EventHandler(this.radialAxisTypeCombo_ValueChanged);
            this.tickmarkEndExtent.Load += new EventHandler(this.tickmarkEndExtent_Load);
            this.ultraLabel83.Click += new EventHandler(this.ultraLabel83_Click);
            this.Controls.Add(this.ultraTabControl1);
            this.Name = "SelectionTab";
            this.Size = new Size(320, 480);
            this.Load += new EventHandler(this.SelectionTab_Load);
            this.ResumeLayout(false);
        }

        /// <summary>Adds a tab with the key to the tab control, its page holding the controls one below the other.</summary>
        private static void AddPage(UltraTabControl tabs, string key, params Control[] controls)
        {
            // The key is also the tab's caption. Stack puts the page's controls into a single flow
            // panel, and an empty control array leaves an empty page.
            UltraTab tab = tabs.Tabs.Add(key, key);
            Stack(tab.TabPage, controls);
        }

        private static void Stack(Control parent, params Control[] controls)
        {
            // Each call adds a new fill-docked panel, so Stack is meant to be called once per
            // parent; a second call would place a second panel over the first. The panel flows
            // top-down without wrapping and scrolls when the editors are taller than the parent.
            FlowLayoutPanel flow = new FlowLayoutPanel { Dock = DockStyle.Fill, FlowDirection = FlowDirection.TopDown, WrapContents = false, AutoScroll = true };
            foreach (Control c in controls)
            {
                // Nested tab controls become 300 by 140 and group boxes 300 by 110. Every other
                // control keeps its height and is set to width 280. The tab-control test comes
                // first.
                if (c is UltraTabControl) c.Size = new Size(300, 140);
                else if (c is UltraExpandableGroupBox) c.Size = new Size(300, 110);
                else c.Width = 280;
                // Adding a control moves it out of any earlier parent's Controls, so an editor
                // passed to two AddPage or Stack calls ends up only under the later one.
                flow.Controls.Add(c);
            }
            parent.Controls.Add(flow);
        }
    }
}
