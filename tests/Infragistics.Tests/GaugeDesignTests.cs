/*
 * Drives the gauge designer's selection tab: assigning a scale or needle to Element fills the
 * named editor controls from it, and changing an editor writes back to the element and raises
 * ValueChanged. Each test shows the tab on a form before assigning the element, and expects
 * SuspendUpdates to be false once loading is done. Editors are found by name anywhere in the tab's
 * child tree.
 */
using System.Linq;
using System.Windows.Forms;
using Infragistics.UltraGauge.Design;
using Infragistics.UltraGauge.Resources;
using Infragistics.Win.UltraWinEditors;
using Infragistics.Win.UltraWinTabControl;
using UltraGaugeEditor;
using Xunit;

namespace Infragistics.Tests
{
    [Collection("WinForms")]
    public class GaugeDesignTests
    {
        /// <summary>
        /// Searches all descendants by name; Single throws when no control or more than one has
        /// that name, so a renamed or duplicated editor fails the test at once.
        /// </summary>
        private static T Find<T>(Control root, string name) where T : Control
        {
            return (T)root.Controls.Find(name, true).Single();
        }

        [Fact]
        public void SelectingARadialScale_FillsItsEditorsAndShowsTheNumericAxisPage()
        {
            using (Form form = new Form())
            {
                SelectionTab tab = new SelectionTab();
                form.Controls.Add(tab);
                form.Show();
                RadialGaugeScale scale = new RadialGaugeScale { StartAngle = 135, EndAngle = 405, Axis = new NumericAxis { StartValue = 0, EndValue = 50, TickmarkInterval = 5 } };

                tab.Element = scale;

                Assert.Equal(135, Find<ValueSpinner>(tab, "scaleStartAngle").Value);
                Assert.Equal(50, Find<ValueSpinner>(tab, "radialNumericEnd").Value);
                // For a NumericAxis the axis-type combo is expected at index 1 with the tab keyed
                // "numericAxis" selected; 50 is the axis EndValue copied into the end spinner.
                Assert.Equal(1, Find<UltraComboEditor>(tab, "radialAxisTypeCombo").SelectedIndex);
                Assert.Equal("numericAxis", Find<UltraTabControl>(tab, "radialAxisTypeTab").SelectedTab.Key);
                Assert.False(tab.SuspendUpdates);
            }
        }

        [Fact]
        public void SelectingARadialNeedleOnATimeAxis_ShowsItsTimeSpanPrecision()
        {
            using (Form form = new Form())
            {
                SelectionTab tab = new SelectionTab();
                form.Controls.Add(tab);
                form.Show();
                RadialGaugeScale scale = new RadialGaugeScale { Axis = new TimeAxis() };
                RadialGaugeNeedle needle = new RadialGaugeNeedle { Scale = scale, Value = new System.DateTime(2026, 1, 5), Precision = System.TimeSpan.FromMinutes(5) };

                tab.Element = needle;

                // Five minutes shows as "0:0:5:0", with the minutes in the third field and every
                // other field zero.
                Assert.Equal("0:0:5:0", Find<TimeSpanEditor>(tab, "needlePrecisionSpan").Text);
                Assert.False(tab.SuspendUpdates);
            }
        }

        [Fact]
        public void EditingAScaleEditor_WritesTheScaleAndRaisesValueChanged()
        {
            using (Form form = new Form())
            {
                SelectionTab tab = new SelectionTab();
                form.Controls.Add(tab);
                form.Show();
                LinearGaugeScale scale = new LinearGaugeScale { Axis = new NumericAxis() };
                tab.Element = scale;
                int changes = 0;
                // The handler is attached after Element is set, so changes made while the scale
                // loads are not counted.
                tab.ValueChanged += (s, e) => changes++;

                // Setting the spinner as a user would must reach the scale's OuterExtent and raise
                // ValueChanged at least once.
                Find<ValueSpinner>(tab, "scaleOuterExtent").Value = 80;

                Assert.Equal(80, scale.OuterExtent);
                Assert.True(changes > 0);
            }
        }
    }
}
