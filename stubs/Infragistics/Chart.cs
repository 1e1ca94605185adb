// Stands in for Infragistics.Win.UltraWinChart.UltraChart (Infragistics' chart control) and the
// Infragistics.UltraChart.* settings the product gives it: a stacked bar chart drawn with
// System.Drawing from a bound DataTable (one bar per row, labelled by its first text column, one
// stacked segment per numeric column), with the X axis range, grid lines and label settings applied.
// With no data it raises InvalidDataReceived and draws the message the handler gives.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Linq;
using System.Windows.Forms;
using Infragistics.UltraChart.Resources.Appearance;
using Infragistics.UltraChart.Shared.Events;
using Infragistics.UltraChart.Shared.Styles;

namespace Infragistics.UltraChart.Shared.Styles
{
    public enum ChartType { StackBarChart, BarChart, ColumnChart, StackColumnChart }
    public enum TextOrientation { Horizontal, VerticalLeftFacing, VerticalRightFacing, Custom }
    public enum LineDrawStyle { Solid, Dash, Dot, DashDot, DashDotDot }
    public enum AxisRangeType { Automatic, Custom }
    public enum ColorModels { CustomSkin, LinearRange, CustomLinear, Office2007Style }
    public enum ColorScaling { None, Normal, Increasing, Decreasing, Random, Oscillating }
}

namespace Infragistics.UltraChart.Resources.Appearance
{
    public class View3DAppearance
    {
        public float Perspective { get; set; }
        public float XRotation { get; set; }
        public float YRotation { get; set; }
    }

    public class LabelStyle
    {
        public Font Font { get; set; }
        public bool FontSizeBestFit { get; set; }
        public StringAlignment HorizontalAlign { get; set; } = StringAlignment.Center;
        public StringAlignment VerticalAlign { get; set; } = StringAlignment.Center;
    }

    public class GridLinesAppearance
    {
        public byte AlphaLevel { get; set; } = 255;
        public Color Color { get; set; } = Color.Gainsboro;
        public LineDrawStyle DrawStyle { get; set; }
        public bool Visible { get; set; }
    }

    public class AxisSeriesLabelAppearance
    {
        public string FormatString { get; set; }
        public StringAlignment HorizontalAlign { get; set; }
        public StringAlignment VerticalAlign { get; set; }
        public TextOrientation Orientation { get; set; }
    }

    public class AxisLabelAppearance
    {
        public bool Flip { get; set; }
        public Font Font { get; set; }
        public StringAlignment HorizontalAlign { get; set; }
        public StringAlignment VerticalAlign { get; set; }
        public string ItemFormatString { get; set; }
        public TextOrientation Orientation { get; set; }
        public int OrientationAngle { get; set; }
        public bool Visible { get; set; } = true;
        public AxisSeriesLabelAppearance SeriesLabels { get; } = new AxisSeriesLabelAppearance();
    }

    public class AxisItem
    {
        public AxisLabelAppearance Labels { get; } = new AxisLabelAppearance();
        public GridLinesAppearance MajorGridLines { get; } = new GridLinesAppearance { Visible = true };
        public GridLinesAppearance MinorGridLines { get; } = new GridLinesAppearance();
        public double RangeMax { get; set; }
        public double RangeMin { get; set; }
        public AxisRangeType RangeType { get; set; }
        public double TickmarkPercentage { get; set; } = 10;
        public bool Visible { get; set; } = true;
    }

    public class AxisAppearance
    {
        public Color BackColor { get; set; } = Color.Empty;
        public AxisItem X { get; } = new AxisItem();
        public AxisItem X2 { get; } = new AxisItem { Visible = false };
        public AxisItem Y { get; } = new AxisItem();
        public AxisItem Y2 { get; } = new AxisItem { Visible = false };
        public AxisItem Z { get; } = new AxisItem { Visible = false };
        public AxisItem Z2 { get; } = new AxisItem { Visible = false };
    }

    public class BorderAppearance { public int CornerRadius { get; set; } }

    public class ColorAppearance
    {
        public byte AlphaLevel { get; set; } = 255;
        public ColorModels ModelStyle { get; set; }
        public ColorScaling Scaling { get; set; }
    }

    public class LineStyle { public LineDrawStyle DrawStyle { get; set; } }
    public class EmptyAppearance { public LineStyle LineStyle { get; } = new LineStyle(); }
    public class DataAppearance { public EmptyAppearance EmptyStyle { get; } = new EmptyAppearance(); }
    public class TitleAppearance { public bool Visible { get; set; } = true; }

    public class TooltipsAppearance
    {
        public Font Font { get; set; }
        public Color HighlightFillColor { get; set; }
        public Color HighlightOutlineColor { get; set; }
        public object TooltipControl { get; set; }
    }

    public class ChartComponentOverride { public SmoothingMode SmoothingMode { get; set; } }
    public class OverrideAppearance { public ChartComponentOverride ChartComponent { get; } = new ChartComponentOverride(); }
}

namespace Infragistics.UltraChart.Shared.Events
{
    /// <summary>Raised when the bound data can't be charted; the handler gives the text shown instead.</summary>
    public class ChartDataInvalidEventArgs : EventArgs
    {
        public ChartDataInvalidEventArgs(string text) { Text = text; }
        public string Text { get; set; }
        public LabelStyle LabelStyle { get; } = new LabelStyle();
    }

    public delegate void ChartDataInvalidEventHandler(object sender, ChartDataInvalidEventArgs e);
}

namespace Infragistics.Win.UltraWinChart
{
    /// <summary>The chart control.</summary>
    public class UltraChart : Control, ISupportInitialize
    {
        private static readonly Color[] Palette = { Color.SteelBlue, Color.IndianRed, Color.SeaGreen, Color.Goldenrod, Color.MediumPurple, Color.Teal, Color.Chocolate, Color.SlateGray };
        private DataTable table;
        private ChartDataInvalidEventArgs invalid;

        public UltraChart() { SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw | ControlStyles.UserPaint, true); }

        public event ChartDataInvalidEventHandler InvalidDataReceived;

        /// <summary>
        /// ChartType is kept but never read, so every chart is drawn as horizontal stacked bars,
        /// unlike UltraChart, which draws the chart type chosen here.
        /// </summary>
        public ChartType ChartType { get; set; }
        public AxisAppearance Axis { get; } = new AxisAppearance();
        public BorderAppearance Border { get; } = new BorderAppearance();
        /// <summary>
        /// Only the AlphaLevel of the color model is used, over a fixed palette that repeats after
        /// eight value columns. ModelStyle and Scaling change nothing here, unlike UltraChart,
        /// which colours the chart by them.
        /// </summary>
        public ColorAppearance ColorModel { get; } = new ColorAppearance();
        public DataAppearance Data { get; } = new DataAppearance();
        /// <summary>
        /// This stub draws no titles, so TitleTop and TitleBottom have no effect; UltraChart draws
        /// its top and bottom titles when they are visible.
        /// </summary>
        public TitleAppearance TitleTop { get; } = new TitleAppearance();
        public TitleAppearance TitleBottom { get; } = new TitleAppearance();
        /// <summary>
        /// This stub shows no tooltips, so these settings are ignored; UltraChart shows tooltips
        /// over chart items.
        /// </summary>
        public TooltipsAppearance Tooltips { get; } = new TooltipsAppearance();
        public OverrideAppearance Override { get; } = new OverrideAppearance();
        /// <summary>
        /// Transform3D is ignored here because the stub draws only flat charts; UltraChart applies
        /// it to its 3D chart types.
        /// </summary>
        public View3DAppearance Transform3D { get; set; } = new View3DAppearance();
        public object DataSource { get; set; }

        /// <summary>Takes the data source's rows; raises InvalidDataReceived when there is nothing to chart.</summary>
        public void DataBind()
        {
            // Only a DataTable, a DataView or a DataSet (its first table) is taken. Any other data
            // source gives no table and the no-data message, whereas UltraChart also binds other
            // list sources such as arrays and collections.
            table = DataSource as DataTable ?? (DataSource as DataView)?.ToTable() ?? (DataSource as DataSet)?.Tables.Cast<DataTable>().FirstOrDefault();
            invalid = null;
            if (table == null || table.Rows.Count == 0 || !ValueColumns().Any())
            {
                invalid = new ChartDataInvalidEventArgs("No data");
                InvalidDataReceived?.Invoke(this, invalid);
            }
            Invalidate();
        }

        /// <summary>The chart as drawn now.</summary>
        public Image Image
        {
            get
            {
                Bitmap bitmap = new Bitmap(Math.Max(Width, 1), Math.Max(Height, 1));
                using (Graphics g = Graphics.FromImage(bitmap)) Draw(g, new Rectangle(Point.Empty, bitmap.Size));
                return bitmap;
            }
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            Draw(e.Graphics, ClientRectangle);
        }

        private IEnumerable<DataColumn> ValueColumns()
        {
            return table == null ? Enumerable.Empty<DataColumn>() : table.Columns.Cast<DataColumn>().Where(c => IsNumeric(c.DataType));
        }

        private static bool IsNumeric(Type t)
        {
            return t == typeof(int) || t == typeof(long) || t == typeof(short) || t == typeof(byte) || t == typeof(decimal) || t == typeof(double) || t == typeof(float);
        }

        private static double Number(object value) { return value == null || value is DBNull ? 0 : Convert.ToDouble(value); }

        private void Draw(Graphics g, Rectangle bounds)
        {
            g.SmoothingMode = Override.ChartComponent.SmoothingMode == SmoothingMode.Invalid ? SmoothingMode.Default : Override.ChartComponent.SmoothingMode;
            g.Clear(BackColor);
            if (invalid != null || table == null)
            {
                string text = invalid?.Text ?? string.Empty;
                using (StringFormat format = new StringFormat { Alignment = invalid?.LabelStyle.HorizontalAlign ?? StringAlignment.Center, LineAlignment = invalid?.LabelStyle.VerticalAlign ?? StringAlignment.Center })
                using (Brush brush = new SolidBrush(ForeColor))
                    g.DrawString(text, invalid?.LabelStyle.Font ?? Font, brush, bounds, format);
                return;
            }

            List<DataColumn> values = ValueColumns().ToList();
            DataColumn labelColumn = table.Columns.Cast<DataColumn>().FirstOrDefault(c => c.DataType == typeof(string));
            Font labelFont = Axis.X.Labels.Font ?? Font;
            int labelWidth = labelColumn == null ? 0 : (int)table.Rows.Cast<DataRow>().Select(r => g.MeasureString(Convert.ToString(r[labelColumn]), labelFont).Width).DefaultIfEmpty(0).Max() + 6;
            Rectangle plot = new Rectangle(bounds.X + labelWidth, bounds.Y + 4, Math.Max(bounds.Width - labelWidth - 8, 1), Math.Max(bounds.Height - 24, 1));
            if (Axis.BackColor != Color.Empty) using (Brush back = new SolidBrush(Axis.BackColor)) g.FillRectangle(back, plot);

            double max = Axis.X.RangeType == AxisRangeType.Custom && Axis.X.RangeMax > Axis.X.RangeMin
                ? Axis.X.RangeMax
                : Math.Max(table.Rows.Cast<DataRow>().Select(r => values.Sum(c => Number(r[c]))).DefaultIfEmpty(0).Max(), 1);
            double min = Axis.X.RangeType == AxisRangeType.Custom ? Axis.X.RangeMin : 0;

            // Grid lines and tick labels every TickmarkPercentage of the range.
            double step = Math.Max(Axis.X.TickmarkPercentage, 1) / 100.0;
            using (Pen grid = new Pen(Color.FromArgb(Axis.X.MajorGridLines.AlphaLevel, Axis.X.MajorGridLines.Color)) { DashStyle = Dash(Axis.X.MajorGridLines.DrawStyle) })
            using (Brush text = new SolidBrush(ForeColor))
                for (double f = 0; f <= 1.0001; f += step)
                {
                    int x = plot.X + (int)(plot.Width * f);
                    if (Axis.X.MajorGridLines.Visible) g.DrawLine(grid, x, plot.Top, x, plot.Bottom);
                    if (Axis.X.Labels.Visible) g.DrawString((min + (max - min) * f).ToString("0.##"), labelFont, text, x - 8, plot.Bottom + 2);
                }

            int rows = table.Rows.Count;
            float barHeight = plot.Height / (float)rows;
            for (int i = 0; i < rows; i++)
            {
                DataRow row = table.Rows[i];
                float y = plot.Y + i * barHeight + barHeight * 0.15f;
                double offset = 0;
                for (int c = 0; c < values.Count; c++)
                {
                    double v = Number(row[values[c]]);
                    float x0 = plot.X + (float)(plot.Width * Math.Min(Math.Max((offset - min) / (max - min), 0), 1));
                    float x1 = plot.X + (float)(plot.Width * Math.Min(Math.Max((offset + v - min) / (max - min), 0), 1));
                    using (Brush brush = new SolidBrush(Color.FromArgb(ColorModel.AlphaLevel, Palette[c % Palette.Length])))
                        g.FillRectangle(brush, x0, y, Math.Max(x1 - x0, 0), barHeight * 0.7f);
                    offset += v;
                }
                if (labelColumn != null && Axis.Y.Labels.Visible)
                    using (Brush text = new SolidBrush(ForeColor))
                        g.DrawString(Convert.ToString(row[labelColumn]), labelFont, text, bounds.X + 2, y);
            }
        }

        private static DashStyle Dash(LineDrawStyle style)
        {
            switch (style)
            {
                case LineDrawStyle.Dash: return DashStyle.Dash;
                case LineDrawStyle.Dot: return DashStyle.Dot;
                case LineDrawStyle.DashDot: return DashStyle.DashDot;
                case LineDrawStyle.DashDotDot: return DashStyle.DashDotDot;
                default: return DashStyle.Solid;
            }
        }

        public void BeginInit() { }
        public void EndInit() { }
    }
}
