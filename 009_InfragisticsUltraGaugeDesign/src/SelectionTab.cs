/*
 * Fills the designer's editor controls from the gauge element held in Element, one method per kind
 * of element: scale, scale labels, range, tickmarks, needle, needle anchor, bar marker, annotation
 * and shadow effect. Each method casts Element to the radial or linear variant it knows and copies
 * that variant's properties into the shared editors. Where the element sits on a scale, the type
 * of that scale's axis decides whether the numeric or the time tab is selected. Most methods set
 * SuspendUpdates to true before writing and back to false at the end. Some also write a default
 * back into the element when its stored value cannot be parsed. The two axis-type combo handlers
 * show or hide the axis tab from the selected index and then pass the change on to
 * scaleEditors_ValueChanged.
 */
#region Using directives

using System;
using System.Windows.Forms;
using System.Text;




using Infragistics.UltraGauge.Resources;
using UltraGaugeEditor;

using System.Diagnostics.CodeAnalysis;
#endregion

namespace Infragistics.UltraGauge.Design
{
    public partial class SelectionTab : System.Windows.Forms.UserControl
    {
        /// <summary>
        /// Loads the scale editors from Element, which may be a RadialGaugeScale, a
        /// LinearGaugeScale or neither; each cast is checked on its own, so an element of another
        /// type only gets the brush editors set.
        /// </summary>
        private void UpdateScaleLayout()
        {
            // The flag stays true through every control write below and is cleared only on the
            // last line, so all of these assignments happen while it is set.
            SuspendUpdates = true;


            // The brush editors are given Element before its type is checked, so they are loaded
            // for any element passed in, not just scales.
            appearanceBrushEditor.SetBrush(this.Element);
            appearanceStrokeEditor.SetBrush(this.Element, BrushType.StrokeBrush);

            // Radial scales take their angles, extents and shadow settings here; the axis type
            // then decides which combo entry and tab are filled.
            RadialGaugeScale scale = this.Element as RadialGaugeScale;
            if (scale != null)
            {
                scaleStartAngle.Value = scale.StartAngle;
                scaleEndAngle.Value = scale.EndAngle;
                scaleInnerExtentStart.Value = scale.InnerExtentStart;
                scaleInnerExtentEnd.Value = scale.InnerExtentEnd;
                scaleOuterExtentRadial.Value = scale.OuterExtent;

                effectsAngle.Value = scale.Shadow.Angle;
                effectsDepth.Value = scale.Shadow.Depth;
                effectsBrush.SetBrush(this.Element, BrushType.ShadowBrush);
                effectsStrokeEditor.SetBrush(this.Element, BrushType.ShadowStrokeBrush);

                // Combo index 1 means numeric and 2 means time, matching the offset used in
                // radialAxisTypeCombo_ValueChanged, which selects tab index - 1; a numeric axis
                // therefore selects tab 0.
                if (scale.Axis is NumericAxis)
                {
                    this.radialAxisTypeCombo.SelectedIndex = 1;
                    NumericAxis axis = scale.Axis as NumericAxis;
                    radialNumericStart.Value = axis.StartValue;
                    radialNumericEnd.Value = axis.EndValue;
                    radialNumericInterval.Value = axis.TickmarkInterval;
                }
                else if (scale.Axis is TimeAxis)
                {
                    radialAxisTypeCombo.SelectedIndex = 2;
                    TimeAxis axis = scale.Axis as TimeAxis;
                    radialTimeStart.Value = axis.StartValue;
                    radialTimeEnd.Value = axis.EndValue;
                    // The interval is written as days:hours:minutes:seconds with no zero padding,
                    // so 1 day 2 h 3 min 4 s becomes "1:2:3:4" and 30 minutes becomes "0:0:30:0".
                    radialTimeInterval.Text = axis.TickmarkInterval.Days + ":" + axis.TickmarkInterval.Hours + ":" + axis.TickmarkInterval.Minutes + ":" + axis.TickmarkInterval.Seconds;
                }
                else
                {
                    // Index 0 stands for an axis that is neither numeric nor time; only this
                    // branch hides the tab directly.
                    this.radialAxisTypeCombo.SelectedIndex = 0;
                    this.radialAxisTypeTab.Visible = false;
                }
            }

            // Not an else of the radial check: a linear scale is handled by this separate cast, so
            // Element can only ever match one of the two.
            LinearGaugeScale linearScale = this.Element as LinearGaugeScale;
            if (linearScale != null)
            {
                // The linear extents and numeric axis values are truncated to int for these
                // editors, so an extent of 12.7 shows as 12 and an axis of 0.5 to 99.9 shows as 0
                // to 99.
                scaleStartExtent.Value = (int)linearScale.StartExtent;
                scaleEndExtent.Value = (int)linearScale.EndExtent;
                scaleInnerExtent.Value = (int)linearScale.InnerExtent;
                scaleOuterExtent.Value = (int)linearScale.OuterExtent;

                // Same index scheme as the radial combo: 1 numeric, 2 time, 0 otherwise with the
                // tab hidden.
                if (linearScale.Axis is NumericAxis)
                {
                    this.linearAxisTypeCombo.SelectedIndex = 1;
                    NumericAxis axis = linearScale.Axis as NumericAxis;
                    linearNumericStart.Value = (int)axis.StartValue;
                    linearNumericEnd.Value = (int)axis.EndValue;
                    linearNumericInterval.Value = (int)axis.TickmarkInterval;
                }
                else if (linearScale.Axis is TimeAxis)
                {
                    this.linearAxisTypeCombo.SelectedIndex = 2;
                    TimeAxis axis = linearScale.Axis as TimeAxis;
                    linearTimeStart.Value = axis.StartValue;
                    linearTimeEnd.Value = axis.EndValue;
                    linearTimeInterval.Text = axis.TickmarkInterval.Days + ":" + axis.TickmarkInterval.Hours + ":" + axis.TickmarkInterval.Minutes + ":" + axis.TickmarkInterval.Seconds;
                }
                else
                {
                    this.linearAxisTypeCombo.SelectedIndex = 0;
                    this.linearAxisTypeTab.Visible = false;
                }
            }

            // Cleared only after both the radial and the linear block have run.
            SuspendUpdates = false;
        }

        /// <summary>
        /// Loads the label editors when Element is a GaugeScaleLabelsAppearance; any other element
        /// leaves every control untouched apart from the flag.
        /// </summary>
        private void UpdateLabelLayout()
        {
            SuspendUpdates = true;

            GaugeScaleLabelsAppearance appearance = this.Element as GaugeScaleLabelsAppearance;
            if (appearance != null)
            {
				// Labels get a shadow brush but no shadow stroke, so the shadow stroke editor is
				// hidden while a label appearance is shown.
				this.effectsBrush.SetBrush(this.Element, BrushType.ShadowBrush);
                this.effectsShadowStroke.Visible = false;

                this.labelBrushEditor.SetBrush(this.Element);
                this.labelFontEditor.Element = this.Element;
                // Each numeric label property is cast to int before display, so fractional values
                // are truncated.
                this.labelPreTerminal.Value = (int)appearance.PreTerminal;
                this.labelPostInitial.Value = (int)appearance.PostInitial;
                this.labelRotationAngle.Value = (int)appearance.RotationAngle;
                this.labelExtent.Value = (int)appearance.Extent;
                this.labelFormatString.Text = appearance.FormatString;
                this.labelFrequency.Value = (int)appearance.Frequency;

                // Only radial labels have a span maximum and an orientation, so these four
                // controls are made visible here and hidden again in the linear branch below.
                RadialGaugeScaleLabelsAppearance radialAppearance = this.Element as RadialGaugeScaleLabelsAppearance;
                if (radialAppearance != null)
                {
                    this.labelSpanMaxLabel.Visible = true;
                    this.labelSpanMax.Visible = true;
                    this.labelOrientationLabel.Visible = true;
                    this.labelOrientation.Visible = true;
                    // The orientation editor receives the enum's name through ToString, not its
                    // numeric value.
                    this.labelOrientation.Text = radialAppearance.Orientation.ToString();
                    this.labelSpanMax.Value = (int)radialAppearance.SpanMaximum;
                    this.effectsAngle.Value = (int)radialAppearance.Shadow.Angle;
                    this.effectsDepth.Value = radialAppearance.Shadow.Depth;
                }

                // The shadow angle and depth are set in both the radial and the linear branch
                // because the base appearance type is not read for them.
                LinearGaugeScaleLabelsAppearance linearAppearance = this.Element as LinearGaugeScaleLabelsAppearance;
                if (linearAppearance != null)
                {
                    this.labelSpanMaxLabel.Visible = false;
                    this.labelSpanMax.Visible = false;
                    this.labelOrientationLabel.Visible = false;
                    this.labelOrientation.Visible = false;
                    this.effectsAngle.Value = (int)linearAppearance.Shadow.Angle;
                    this.effectsDepth.Value = linearAppearance.Shadow.Depth;
                }
            }
            SuspendUpdates = false;
        }

        /// <summary>
        /// Loads the range editors, choosing the date or numeric tab from the axis of the range's
        /// scale and the radial or linear extent tab from the range's own type.
        /// </summary>
        private void UpdateRangeLayout()
        {
            SuspendUpdates = true;

            this.appearanceBrushEditor.SetBrush(this.Element);
            this.appearanceStrokeEditor.SetBrush(this.Element, BrushType.StrokeBrush);
            this.effectsBrush.SetBrush(this.Element, BrushType.ShadowBrush);
            this.effectsStrokeEditor.SetBrush(this.Element, BrushType.ShadowStrokeBrush);

            GaugeRange range = this.Element as GaugeRange;
            if (range != null)
            {
                // Start and end values are stored as objects and are turned into dates or doubles
                // by formatting them with ToString and parsing the result.
                object startValue = range.StartValue;
                DateTime startDateTime;
                DateTime endDateTime;
                // A time axis selects the date tab; every other axis type, including none, falls
                // through to the numeric tab.
                if (range.Scale.Axis is TimeAxis)
                {
                    this.rangeAxisTypeTab.Tabs["timeAxis"].Selected = true;

                    // Both ends must be non-null and both must parse; if either fails, both date
                    // editors are cleared together rather than showing only one end.
                    if (startValue != null && range.EndValue != null &&
                        DateTime.TryParse(startValue.ToString(), out startDateTime) &&
                        DateTime.TryParse(range.EndValue.ToString(), out endDateTime))
                    {
                        this.rangeStartDate.Value = startDateTime;
                        this.rangeEndDate.Value = endDateTime;
                    }
                    else
                    {
                        this.rangeStartDate.Value = null;
                        this.rangeEndDate.Value = null;
                    }
                }
                else
                {
                    // The numeric tab is chosen for any axis that is not a TimeAxis, and the
                    // scroll bounds below are only set when the axis really is numeric.
                    this.rangeAxisTypeTab.Tabs["numericAxis"].Selected = true;

                    double dStart, dEnd;
                    // For example a start of "10" and an end of "abc" fail together, and both
                    // editors show 0.0 instead of 10 and 0.
                    if (startValue != null && range.EndValue != null &&
                        double.TryParse(startValue.ToString(), out dStart) &&
                        double.TryParse(range.EndValue.ToString(), out dEnd))
                    {
                        this.rangeStart.Value = dStart;
                        this.rangeEnd.Value = dEnd;
                    }
                    else
                    {
                        this.rangeStart.Value = 0.0;
                        this.rangeEnd.Value = 0.0;
                    }


                    // The scroll ranges of both editors follow the axis, cast to int: an axis from
                    // 0 to 100 gives a minimum of 0 and a maximum of 100.
                    NumericAxis axis = range.Scale.Axis as NumericAxis;
                    if (axis != null)
                    {
                        // SuspendScrolling is held true while the minimum and maximum change and
                        // then set back to its earlier value, so a suspension already in place is
                        // kept.
                        bool wasSet = this.rangeStart.SuspendScrolling;
                        this.rangeStart.SuspendScrolling = true;
                        this.rangeStart.ScrollBarMin = (int)axis.StartValue;
                        this.rangeStart.ScrollBarMax = (int)axis.EndValue;
                        this.rangeStart.SuspendScrolling = wasSet;
                        wasSet = this.rangeEnd.SuspendScrolling;
                        this.rangeEnd.SuspendScrolling = true;
                        this.rangeEnd.ScrollBarMin = (int)axis.StartValue;
                        this.rangeEnd.ScrollBarMax = (int)axis.EndValue;
                        this.rangeEnd.SuspendScrolling = wasSet;
                    }
                }
            }
            // Radial and linear ranges pick their own sub-tab and extent editors, and each sets
            // the shadow angle and depth.
            RadialGaugeRange radialRange = this.Element as RadialGaugeRange;
            if (radialRange != null)
            {
                this.rangeSelectionTab.Tabs["radialRange"].Selected = true;
                this.rangeInnerStart.Value = radialRange.InnerExtentStart;
                this.rangeInnerEnd.Value = radialRange.InnerExtentEnd;
                this.rangeOuter.Value = radialRange.OuterExtent;

                this.effectsAngle.Value = radialRange.Shadow.Angle;
                this.effectsDepth.Value = radialRange.Shadow.Depth;
            }
            LinearGaugeRange linearRange = this.Element as LinearGaugeRange;
            if (linearRange != null)
            {
                this.rangeSelectionTab.Tabs["linearRange"].Selected = true;
                this.linearRangeInnerExtent.Value = linearRange.InnerExtent;
                this.linearRangeOuterExtent.Value = linearRange.OuterExtent;

                this.effectsAngle.Value = linearRange.Shadow.Angle;
                this.effectsDepth.Value = linearRange.Shadow.Depth;
            }
            SuspendUpdates = false;
        }

        /// <summary>
        /// Loads the tickmark editors when Element is a GaugeScaleTickmarkAppearance; unlike the
        /// range and needle methods, the brush editors are set only inside this check.
        /// </summary>
        private void UpdateTickmarkLayout()
        {
            SuspendUpdates = true;

            GaugeScaleTickmarkAppearance appearance = this.Element as GaugeScaleTickmarkAppearance;
            if (appearance != null)
            {
                this.appearanceBrushEditor.SetBrush(this.Element);
                this.appearanceStrokeEditor.SetBrush(this.Element, BrushType.StrokeBrush);
                this.effectsBrush.SetBrush(this.Element, BrushType.ShadowBrush);
                this.effectsStrokeEditor.SetBrush(this.Element, BrushType.ShadowStrokeBrush);

                // Extents, pre-terminal, post-initial and frequency come from the base appearance
                // type, so they are filled for both radial and linear tickmarks.
                this.tickmarkStartExtent.Value = appearance.StartExtent;
                this.tickmarkEndExtent.Value = appearance.EndExtent;
                this.tickmarkPreTerminal.Value = appearance.PreTerminal;
                this.tickmarkPostInitial.Value = appearance.PostInitial;
                this.tickmarkFrequency.Value = appearance.Frequency;



                // Widths and shadow settings are read from the radial or linear subtype, since the
                // base type is not used for them.
                RadialGaugeScaleTickmarkAppearance radialAppearance = this.Element as RadialGaugeScaleTickmarkAppearance;
                if (radialAppearance != null)
                {
                    this.tickmarkStartWidth.Value = radialAppearance.StartWidth;
                    this.tickmarkEndWidth.Value = radialAppearance.EndWidth;

                    this.effectsAngle.Value = radialAppearance.Shadow.Angle;
                    this.effectsDepth.Value = radialAppearance.Shadow.Depth;
                }

                LinearGaugeScaleTickmarkAppearance linearAppearance = this.Element as LinearGaugeScaleTickmarkAppearance;
                if (linearAppearance != null)
                {
                    this.tickmarkStartWidth.Value = linearAppearance.StartWidth;
                    this.tickmarkEndWidth.Value = linearAppearance.EndWidth;

                    this.effectsAngle.Value = linearAppearance.Shadow.Angle;
                    this.effectsDepth.Value = linearAppearance.Shadow.Depth;
                }
            }

            SuspendUpdates = false;
        }

        /// <summary>
        /// Loads the needle editors. A radial or linear needle selects the date or numeric value
        /// tab from its scale's axis, and where the stored value cannot be parsed, the needle
        /// itself is reset.
        /// </summary>
        private void UpdateNeedleLayout()
        {
            SuspendUpdates = true;

            this.appearanceBrushEditor.SetBrush(this.Element);
            this.appearanceStrokeEditor.SetBrush(this.Element, BrushType.StrokeBrush);
            this.effectsBrush.SetBrush(this.Element, BrushType.ShadowBrush);
            this.effectsStrokeEditor.SetBrush(this.Element, BrushType.ShadowStrokeBrush);


            // Only radial needles have a width measure, so its editor and label are shown here and
            // hidden in the linear branch.
            RadialGaugeNeedle radialNeedle = this.Element as RadialGaugeNeedle;
            if (radialNeedle != null)
            {
                this.needleMeasure.Visible = true;
                this.needleMeasureLabel.Visible = true;

                this.needleMeasure.Text = radialNeedle.WidthMeasure.ToString();
                this.needleStartWidth.Value = radialNeedle.StartWidth;
                this.needleMidWidth.Value = radialNeedle.MidWidth;
                this.needleEndWidth.Value = radialNeedle.EndWidth;

                // A null radial needle value skips this block; the value editors are then cleared
                // below without changing the needle.
                if (radialNeedle.Value != null)
                {
                    // The parsed date or double is what gets shown; the needle's own value is
                    // changed only when parsing fails.
                    DateTime val;
                    if (radialNeedle.Scale.Axis is TimeAxis)
                    {
                        this.needleTimeAxisTab.Tabs["timeAxis"].Selected = true;

                        if (DateTime.TryParse(radialNeedle.Value.ToString(), out val))
                        {
                            this.needleValueDateTime.Value = val;
                        }
                        else
                        {
                            // A radial value that cannot be read as a date is cleared on the
                            // needle itself, not just in the editor.
                            radialNeedle.Value = null;
                            this.needleValueDateTime.Value = null;
                        }
                    }
                    else
                    {
                        this.needleTimeAxisTab.Tabs["numericAxis"].Selected = true;

                        double dVal;
                        if (double.TryParse(radialNeedle.Value.ToString(), out dVal))
                        {
                            this.needleValue.Value = dVal;
                        }
                        else
                        {
                            // A radial value that is not a number is written back to the needle as
                            // 0, so the element changes just by being displayed.
                            radialNeedle.Value = 0;
                            this.needleValue.Value = 0.0;
                        }
                    }
                }
                else
                {
                    // With no value the tab still follows the axis type, and both value editors
                    // are cleared so no earlier needle's value stays on screen.
                    this.needleTimeAxisTab.Tabs[radialNeedle.Scale.Axis is TimeAxis ? "timeAxis" : "numericAxis"].Selected = true;
                    this.needleValueDateTime.Value = null;
                    this.needleValue.Value = 0.0;
                }
                // Precision is handled by cases: an empty string shows 0.0, a value that is
                // neither DateTime nor TimeSpan is converted to double, and a DateTime or TimeSpan
                // goes to the span editor. A null precision matches none of these, so both
                // precision editors keep whatever they showed before.
                if (radialNeedle.Precision != null && radialNeedle.Precision.ToString() == "")
                    this.needlePrecision.Value = 0.0;
                else if (radialNeedle.Precision != null && !(radialNeedle.Precision is DateTime || radialNeedle.Precision is TimeSpan))
                    this.needlePrecision.Value = Convert.ToDouble(radialNeedle.Precision);
                else if (radialNeedle.Precision is DateTime || radialNeedle.Precision is TimeSpan)
                    this.needlePrecisionSpan.Value = radialNeedle.Precision;

                this.needleStartExtent.Value = radialNeedle.StartExtent;
                this.needleMidExtent.Value = radialNeedle.MidExtent;
                this.needleEndExtent.Value = radialNeedle.EndExtent;
                this.effectsAngle.Value = radialNeedle.Shadow.Angle;
                this.effectsDepth.Value = radialNeedle.Shadow.Depth;

                // The value scroll bar is bounded only for numeric axes, using the axis ends
                // truncated to int.
                NumericAxis axis = radialNeedle.Scale.Axis as NumericAxis;
                if (axis != null)
                {
                    this.needleValue.ScrollBarMin = (int)axis.StartValue;
                    this.needleValue.ScrollBarMax = (int)axis.EndValue;
                }
            }

            // Linear needles take the same tab choice, but the null check is folded into each
            // parse test, so a null value is treated like a value that does not parse.
            LinearGaugeNeedle linearNeedle = this.Element as LinearGaugeNeedle;
            if (linearNeedle != null)
            {
                this.needleMeasure.Visible = false;
                this.needleMeasureLabel.Visible = false;


                this.needleStartWidth.Value = linearNeedle.StartWidth;
                this.needleMidWidth.Value = linearNeedle.MidWidth;
                this.needleEndWidth.Value = linearNeedle.EndWidth;

                if (linearNeedle.Scale.Axis is TimeAxis)
                {
                    this.needleTimeAxisTab.Tabs["timeAxis"].Selected = true;

                    DateTime val;
                    // A null or unparsable value on a time axis is cleared on the needle as well
                    // as in the editor.
                    if (linearNeedle.Value != null && DateTime.TryParse(linearNeedle.Value.ToString(), out val))
                    {
                        // The editor gets the needle's stored object rather than the parsed date.
                        this.needleValueDateTime.Value = linearNeedle.Value;
                    }
                    else
                    {
                        linearNeedle.Value = null;
                        this.needleValueDateTime.Value = null;
                    }

                    // On a time axis the precision goes straight to the span editor, whatever its
                    // type.
                    this.needlePrecisionSpan.Value = linearNeedle.Precision;
                }
                else
                {
                    this.needleTimeAxisTab.Tabs["numericAxis"].Selected = true;

                    double dVal;
                    if (linearNeedle.Value != null && double.TryParse(linearNeedle.Value.ToString(), out dVal))
                    {
                        this.needleValue.Value = dVal;
                    }
                    else
                    {
                        linearNeedle.Value = 0;
                        this.needleValue.Value = 0.0;
                    }

                    if ( linearNeedle.Precision != null && linearNeedle.Precision.ToString() == "" )
                        this.needlePrecision.Value = 0.0;
                    else
                    this.needlePrecision.Value = Convert.ToDouble(linearNeedle.Precision);
                }

                this.needleStartExtent.Value = linearNeedle.StartExtent;
                this.needleMidExtent.Value = linearNeedle.MidExtent;
                this.needleEndExtent.Value = linearNeedle.EndExtent;
                this.effectsAngle.Value = linearNeedle.Shadow.Angle;
                this.effectsDepth.Value = linearNeedle.Shadow.Depth;


                // The scroll bounds follow the same int-truncated axis range as the radial needle.
                NumericAxis axis = linearNeedle.Scale.Axis as NumericAxis;
                if (axis != null)
                {
                    this.needleValue.ScrollBarMin = (int)axis.StartValue;
                    this.needleValue.ScrollBarMax = (int)axis.EndValue;
                }
            }
            SuspendUpdates = false;
        }

        /// <summary>
        /// Loads the anchor editors only for a RadialGaugeNeedleAnchor; for any other element the
        /// method does nothing and never sets the flag.
        /// </summary>
        private void UpdateAnchorLayout()
        {
            RadialGaugeNeedleAnchor anchor = this.Element as RadialGaugeNeedleAnchor;
            if (anchor != null)
            {
                SuspendUpdates = true;

                this.appearanceBrushEditor.SetBrush(this.Element);
                this.appearanceStrokeEditor.SetBrush(this.Element, BrushType.StrokeBrush);

                // Extent, radius and spoke values are cast to int for display, and the radius
                // measure is shown by its enum name.
                this.anchorExtent.Value = (int)anchor.Extent;
                this.anchorRadius.Value = (int)anchor.Radius;
                this.anchorRadiusMeasure.Text = anchor.RadiusMeasure.ToString();
                this.anchorSpokeDepth.Value = (int)anchor.SpokeDepth;
                this.anchorSpokeSweep.Value = (int)anchor.SpokeSweep;

                SuspendUpdates = false;
            }

        }
        /// <summary>
        /// Loads the bar marker editors. For a radial or linear marker it fills the value from its
        /// scale's axis type and reuses one numeric editor for either the radial start angle or the
        /// linear bulb span.
        /// </summary>
        private void UpdateBarLayout()
        {
            SuspendUpdates = true;
            this.appearanceBrushEditor.SetBrush(this.Element);
            this.appearanceStrokeEditor.SetBrush(this.Element, BrushType.StrokeBrush);

            RadialGaugeBarMarker radialMarker = this.Element as RadialGaugeBarMarker;
            if (radialMarker != null)
            {
                // Time axes show a date value and a precision span; all other axes use the numeric
                // value and precision editors.
                if (radialMarker.Scale.Axis is TimeAxis)
                {
                    this.barMarkerTimeAxisTab.Tabs["timeAxis"].Selected = true;

                    DateTime val;
                    if (radialMarker.Value != null && DateTime.TryParse(radialMarker.Value.ToString(), out val))
                    {
                        this.barValueDateTime.Value = val;
                    }
                    else
                    {
                        this.barValueDateTime.Value = null;
                        // An unparsable or null value is also cleared on the marker.
                        radialMarker.Value = null;
                    }

                    // On a time axis the precision goes to the span editor, whatever its type.
                    this.barPrecisionSpan.Value = radialMarker.Precision;
                }
                else
                {
                    this.barMarkerTimeAxisTab.Tabs["numericAxis"].Selected = true;

                    double dVal;
                    if (radialMarker.Value != null && double.TryParse(radialMarker.Value.ToString(), out dVal))
                    {
                        this.barValue.Value = dVal;
                    }
                    else
                    {
                        this.barValue.Value = 0.0;
                        // A non-numeric or null value is stored back on the marker as 0.
                        radialMarker.Value = 0;
                    }
                    if (radialMarker.Precision != null && radialMarker.Precision.ToString() == "")
                        this.barPrecision.Value = 0.0;
                    else
                        this.barPrecision.Value = Convert.ToDouble(radialMarker.Precision);
                }

                // The barStartAngle editor holds the start angle for radial markers, so its label
                // is switched and its upper limit set to 360 degrees.
                this.barMarkerMiscProp1.Text = SR.GetString("SR_PropertyTab_StartAngle");
                this.barStartAngle.ScrollBarMax = 360;
                this.barStartAngle.NumericEditor.MaxValue = 360;

                // The start extent applies only to linear markers, so it is hidden here and shown
                // again in the linear branch.
                this.barStartExtentLabel.Visible = false;
                this.barStartExtent.Visible = false;

                this.barInnerExtent.Value = radialMarker.InnerExtent;
                this.barOuterExtent.Value = radialMarker.OuterExtent;
                this.barStartAngle.Value = radialMarker.StartAngle;
                this.barSegmentSpan.Value = radialMarker.SegmentSpan;

                NumericAxis axis = radialMarker.Scale.Axis as NumericAxis;
                if (axis != null)
                {
                    this.barValue.ScrollBarMin = (int)axis.StartValue;
                    this.barValue.ScrollBarMax = (int)axis.EndValue;
                }
            }
            // Linear markers follow the same value and precision rules as radial ones.
            LinearGaugeBarMarker linearMarker = this.Element as LinearGaugeBarMarker;
            if (linearMarker != null)
            {
                if (linearMarker.Scale.Axis is TimeAxis)
                {
                    this.barMarkerTimeAxisTab.Tabs["timeAxis"].Selected = true;

                    DateTime val;
                    if (linearMarker.Value != null && DateTime.TryParse(linearMarker.Value.ToString(), out val))
                    {
                        this.barValueDateTime.Value = val;
                    }
                    else
                    {
                        this.barValueDateTime.Value = null;
                        linearMarker.Value = null;
                    }

                    this.barPrecisionSpan.Value = linearMarker.Precision;
                }
                else
                {
                    this.barMarkerTimeAxisTab.Tabs["numericAxis"].Selected = true;

                    double dVal;
                    if (linearMarker.Value != null && double.TryParse(linearMarker.Value.ToString(), out dVal))
                    {
                        this.barValue.Value = dVal;
                    }
                    else
                    {
                        this.barValue.Value = 0.0;
                        linearMarker.Value = 0;
                    }

                    if (linearMarker.Precision != null && linearMarker.Precision.ToString() == "")
                        this.barPrecision.Value = 0.0;
                    else
                        this.barPrecision.Value = Convert.ToDouble(linearMarker.Precision);
                }

                // The same editor now holds the bulb span, so its label changes and its limit
                // drops to 100.
                this.barMarkerMiscProp1.Text = SR.GetString("SR_PropertyTab_BulbSpan");
                this.barStartAngle.ScrollBarMax = 100;
                this.barStartAngle.NumericEditor.MaxValue = 100;

                this.barStartExtentLabel.Visible = true;
                this.barStartExtent.Visible = true;

                this.barInnerExtent.Value = linearMarker.InnerExtent;
                this.barOuterExtent.Value = linearMarker.OuterExtent;
                this.barStartAngle.Value = linearMarker.BulbSpan;
                this.barSegmentSpan.Value = linearMarker.SegmentSpan;
                // Only linear markers fill the start extent, which the lines above made visible.
                this.barStartExtent.Value = linearMarker.StartExtent;

                NumericAxis axis = linearMarker.Scale.Axis as NumericAxis;
                if (axis != null)
                {
                    this.barValue.ScrollBarMin = (int)axis.StartValue;
                    this.barValue.ScrollBarMax = (int)axis.EndValue;
                }
            }

            SuspendUpdates = false;
        }

        /// <summary>
        /// Loads the annotation editors. Brushes, font and bounds are given Element first, and the
        /// box and ellipse checks then fill the label text and angle.
        /// </summary>
        private void UpdateAnnotation()
        {
            SuspendUpdates = true;
            this.appearanceBrushEditor.SetBrush(this.Element);
            this.appearanceStrokeEditor.SetBrush(this.Element, BrushType.StrokeBrush);

            // The label brush is loaded as an annotation label brush, separate from the fill brush
            // set just above.
            this.labelBrushEditor.SetBrush(this.Element, BrushType.AnnotationLabelBrush);
            this.labelFontEditor.Element = this.Element;
            this.annotationBounds.Element = this.Element;

            // Only box annotations have a corner extent, so its group is shown here and hidden for
            // ellipses; any other annotation type leaves the group as it was.
            BoxAnnotation boxAnnotation = this.Element as BoxAnnotation;
            if (boxAnnotation != null)
            {
                this.annotationCornerExtentGroup.Visible = true;

                this.annotationFormatString.Text = boxAnnotation.Label.FormatString;
                // The rotation angle and corner extent are truncated to int for display.
                this.annotationRotationAngle.Value = (int)boxAnnotation.Label.RotationAngle;
                this.annotationCornerExtent.Value = (int)boxAnnotation.CornerExtent;
            }

            EllipseAnnotation ellipseAnnotation = this.Element as EllipseAnnotation;
            if (ellipseAnnotation != null)
            {
                this.annotationCornerExtentGroup.Visible = false;

                this.annotationFormatString.Text = ellipseAnnotation.Label.FormatString;
                this.annotationRotationAngle.Value = (int)ellipseAnnotation.Label.RotationAngle;
            }
            SuspendUpdates = false;
        }

        /// <summary>
        /// Loads the shadow editors only when Element is a ShadowGaugeEffect; other elements leave
        /// them as they were.
        /// </summary>
        private void UpdateEffects()
        {
            SuspendUpdates = true;
            ShadowGaugeEffect shadowEffect = this.Element as ShadowGaugeEffect;
            if (shadowEffect != null)
            {
                this.effectsStrokeEditor.SetBrush(this.Element, BrushType.ShadowStrokeBrush);
                this.effectsBrush.SetBrush(this.Element, BrushType.ShadowBrush);
                // The angle is cast to int, while the depth is passed on as it is.
                this.effectsAngle.Value = (int)shadowEffect.Shadow.Angle;
                this.effectsDepth.Value = shadowEffect.Shadow.Depth;
            }
            SuspendUpdates = false;
        }

        /// <summary>
        /// Index 0 or a missing selection (-1) hides the linear axis tab; 1 and 2 show it and
        /// select tab 0 for numeric or tab 1 for time.
        /// </summary>
        private void linearAxisTypeCombo_ValueChanged(object sender, System.EventArgs e)
        {

            if (this.linearAxisTypeCombo.SelectedIndex <= 0)
            {
                this.linearAxisTypeTab.Visible = false;
            }
            else
            {
                this.linearAxisTypeTab.Visible = true;
                // The tab index is one less than the combo index because the combo has a leading
                // entry with no tab.
                this.linearAxisTypeTab.Tabs[this.linearAxisTypeCombo.SelectedIndex - 1].Selected = true;
            }

            // The change is then handled like any other scale edit.
            this.scaleEditors_ValueChanged(sender, e);
        }

        /// <summary>
        /// Same mapping as the linear combo: index 2, time, selects tab 1, and index 0 hides the
        /// radial axis tab.
        /// </summary>
        private void radialAxisTypeCombo_ValueChanged(object sender, System.EventArgs e)
        {
            if (this.radialAxisTypeCombo.SelectedIndex <= 0)
            {
                this.radialAxisTypeTab.Visible = false;
            }
            else
            {
                this.radialAxisTypeTab.Visible = true;
                this.radialAxisTypeTab.Tabs[this.radialAxisTypeCombo.SelectedIndex - 1].Selected = true;
            }

            // Passes the change on to the shared scale editor handler after the tab visibility is
            // set.
            this.scaleEditors_ValueChanged(sender, e);
        }

        private void ultraTabControl1_SelectedTabChanged(object sender, Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs e)
        {

        }

        private void tickmarkEndExtent_Load(object sender, EventArgs e)
        {

        }

        private void ultraLabel83_Click(object sender, EventArgs e)
        {

        }
    }
}
