/*
 * Checks an exception message box, a flex grid, a calculator and a chart: message text built from
 * an exception and its inner exception, bound rows placed below a fixed row and column, chained
 * arithmetic keyed in one character at a time, and chart binding with an event raised for empty
 * data. The class runs in the WinForms collection, so it shares the display fixture set up for
 * that collection.
 */
using System;
using System.Data;
using System.Windows.Forms;
using Microsoft.SqlServer.MessageBox;
using Xunit;

namespace Infragistics.Tests
{
    [Collection("WinForms")]
    public class StandInTests
    {
        [Fact]
        public void ExceptionMessageBox_ShowsInnerMessages_AndDetailsOnlyWithTheToolbar()
        {
            Exception ex = new InvalidOperationException("Outer", new ArgumentException("Inner"));
            // With ShowToolBar false the text holds only the messages, with a blank line and
            // "Additional information:" before the inner message; set true, it also carries the
            // inner exception's type name.
            ExceptionMessageBox box = new ExceptionMessageBox(ex, ExceptionMessageBoxButtons.OK, ExceptionMessageBoxSymbol.Error) { ShowToolBar = false };

            Assert.Equal("Outer" + Environment.NewLine + Environment.NewLine + "Additional information: Inner", box.GetMessageText());
            box.ShowToolBar = true;
            Assert.Contains("System.ArgumentException: Inner", box.GetMessageText());
        }

        [Fact]
        public void FlexGrid_ShowsTheBoundTableBelowItsFixedRowAndColumn()
        {
            using (Form form = new Form())
            {
                DataSet ds = new DataSet();
                DataTable table = ds.Tables.Add("T");
                table.Columns.Add("A");
                table.Rows.Add("x");
                table.Rows.Add("y");
                C1.Win.C1FlexGrid.C1FlexGrid fg = new C1.Win.C1FlexGrid.C1FlexGrid();
                form.Controls.Add(fg);

                fg.DataSource = ds;
                // DataMember names the table inside the DataSet given as DataSource.
                fg.DataMember = "T";

                // Rows and Cols include one fixed row and one fixed column, so 2 data rows plus 1
                // gives 3 rows, 1 data column plus 1 gives 2 columns, and cell [2, 1] is the
                // second data row's "y".
                Assert.Equal(3, fg.Rows.Count);
                Assert.Equal(2, fg.Cols.Count);
                Assert.Equal("y", fg[2, 1]);
                Assert.True(fg.Cols.Contains("A"));
            }
        }

        [Fact]
        public void Calculator_WorksOutWhatIsPendingOnEquals_AndRefusesDivisionByZero()
        {
            Infragistics.Win.UltraWinEditors.UltraWinCalc.UltraCalculator calc = new Infragistics.Win.UltraWinEditors.UltraWinCalc.UltraCalculator();
            // Each operator applies when the next one or "=" is pressed, left to right: 12 + 3
            // gives 15, then 15 * 2 gives 30.
            foreach (char key in "12+3*2=") calc.Press(key);
            Assert.Equal("30", calc.Text);

            // "C" clears the earlier result before 8 / 0, and dividing by zero puts a message in
            // the display where a number would be.
            foreach (char key in "C8/0=") calc.Press(key);
            Assert.Equal("Cannot divide by zero", calc.Text);
        }

        [Fact]
        public void Chart_DrawsABoundTablesBars_AndAsksForTheTextWhenThereIsNoData()
        {
            Infragistics.Win.UltraWinChart.UltraChart chart = new Infragistics.Win.UltraWinChart.UltraChart { Size = new System.Drawing.Size(200, 100), BackColor = System.Drawing.Color.White };
            DataTable table = new DataTable();
            table.Columns.Add("Region", typeof(string));
            table.Columns.Add("Used", typeof(int));
            string asked = null;
            // The handler records the text the chart offers for data it cannot use and replaces
            // it; binding the empty table raises it, binding after one row is added does not.
            chart.InvalidDataReceived += (s, e) => { asked = e.Text; e.Text = "No data available"; };
            chart.DataSource = table;

            chart.DataBind();
            Assert.NotNull(asked);

            table.Rows.Add("North", 5);
            asked = null;
            chart.DataBind();
            Assert.Null(asked);
            // The pixel at (150, 40) of the 200 by 100 image is expected to lie on the drawn bar,
            // so it must differ from the white background.
            using (System.Drawing.Bitmap image = (System.Drawing.Bitmap)chart.Image)
                Assert.NotEqual(System.Drawing.Color.White.ToArgb(), image.GetPixel(150, 40).ToArgb());
        }
    }
}
