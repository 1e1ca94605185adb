// Stands in for more Infragistics WinForms parts: the progress bar (UltraWinProgressBar) over
// ProgressBar, the calculator (UltraWinEditors.UltraWinCalc.UltraCalculator) over buttons and a
// display, the popup control container and flow layout manager (Misc), the grid's print document
// (UltraWinGrid.UltraGridPrintDocument), the print preview dialog (Printing) over
// PrintPreviewDialog, and the layout item interface (Layout.ILayoutItem) of grid columns and headers.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinProgressBar
{
    public enum ProgressBarStyle { Default, Continuous, Segmented, SegmentedPartial }

    /// <summary>A progress bar; Style picks continuous or segmented drawing.</summary>
    public class UltraProgressBar : ProgressBar
    {
        private ProgressBarStyle style;

        public new ProgressBarStyle Style
        {
            get { return style; }
            set
            {
                style = value;
                base.Style = value == ProgressBarStyle.Continuous ? System.Windows.Forms.ProgressBarStyle.Continuous : System.Windows.Forms.ProgressBarStyle.Blocks;
            }
        }
    }
}

namespace Infragistics.Win.UltraWinEditors.UltraWinCalc
{
    /// <summary>A calculator: digit, operator, equals and clear buttons over a display; Text is the display.</summary>
    public class UltraCalculator : UserControl, ISupportInitialize
    {
        private readonly TextBox display = new TextBox { ReadOnly = true, TextAlign = HorizontalAlignment.Right, Dock = DockStyle.Top };
        private decimal accumulator;
        private char pending;
        private bool startNew = true;

        public UltraCalculator()
        {
            TableLayoutPanel keys = new TableLayoutPanel { Dock = DockStyle.Fill, ColumnCount = 4, RowCount = 5 };
            for (int i = 0; i < 4; i++) keys.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 25));
            for (int i = 0; i < 5; i++) keys.RowStyles.Add(new RowStyle(SizeType.Percent, 20));
            foreach (string key in new[] { "7", "8", "9", "/", "4", "5", "6", "*", "1", "2", "3", "-", "0", ".", "=", "+", "C" })
            {
                Button button = new Button { Text = key, Dock = DockStyle.Fill };
                button.Click += (s, e) => Press(((Button)s).Text[0]);
                keys.Controls.Add(button);
            }
            Controls.Add(keys);
            Controls.Add(display);
            display.Text = "0.";
        }

        public override string Text { get { return display.Text; } set { display.Text = value; } }

        /// <summary>One key: a digit or point extends the entry; an operator or = works out what is pending; C clears.</summary>
        public void Press(char key)
        {
            if (char.IsDigit(key) || key == '.')
            {
                string entry = startNew ? string.Empty : display.Text;
                if (key == '.' && entry.Contains(".")) return;
                display.Text = entry + key;
                startNew = false;
                return;
            }
            if (key == 'C')
            {
                accumulator = 0;
                pending = '\0';
                startNew = true;
                display.Text = "0.";
                return;
            }
            decimal current = decimal.Parse(display.Text.TrimEnd('.').Length == 0 ? "0" : display.Text.TrimEnd('.'), CultureInfo.InvariantCulture);
            if (!startNew || pending == '\0')
            {
                switch (pending)
                {
                    case '+': accumulator += current; break;
                    case '-': accumulator -= current; break;
                    case '*': accumulator *= current; break;
                    case '/':
                        if (current == 0) { display.Text = "Cannot divide by zero"; pending = '\0'; startNew = true; return; }
                        accumulator /= current;
                        break;
                    default: accumulator = current; break;
                }
            }
            display.Text = accumulator.ToString(CultureInfo.InvariantCulture);
            pending = key == '=' ? '\0' : key;
            startNew = true;
        }

        public void BeginInit() { }
        public void EndInit() { }
    }
}

namespace Infragistics.Win.Misc
{
    /// <summary>Shows a control as a popup; the product only places it.</summary>
    public class UltraPopupControlContainer : Component
    {
        public UltraPopupControlContainer() { }
        public UltraPopupControlContainer(IContainer container) { container?.Add(this); }
    }

    /// <summary>Lays out a container's controls in a flow; the product sets only the orientation.</summary>
    public class UltraFlowLayoutManager : Component, ISupportInitialize
    {
        public UltraFlowLayoutManager() { }
        public UltraFlowLayoutManager(IContainer container) { container?.Add(this); }
        public Orientation Orientation { get; set; } = Orientation.Horizontal;
        public void BeginInit() { }
        public void EndInit() { }
    }
}

namespace Infragistics.Win.Layout
{
    /// <summary>An item of a row layout: a grid column or column header.</summary>
    public interface ILayoutItem { }
}

namespace Infragistics.Win.UltraWinGrid
{
    /// <summary>The print document of a grid.</summary>
    public class UltraGridPrintDocument : Printing.UltraPrintDocument
    {
        public UltraGridPrintDocument() { }
        public UltraGridPrintDocument(IContainer container) : base(container) { }
    }
}

namespace Infragistics.Win.Printing
{
    /// <summary>The print preview dialog.</summary>
    public class UltraPrintPreviewDialog : PrintPreviewDialog
    {
        public UltraPrintPreviewDialog() { }
        public UltraPrintPreviewDialog(IContainer container) { container?.Add(this); }
    }
}
