// Stands in for Microsoft.SqlServer.MessageBox.ExceptionMessageBox (SQL Server's
// Microsoft.ExceptionMessageBox.dll): the exception dialog shown over System.Windows.Forms.MessageBox.
using System;
using System.Text;
using System.Windows.Forms;

namespace Microsoft.SqlServer.MessageBox
{
    public enum ExceptionMessageBoxButtons
    {
        OK,
        OKCancel,
        YesNo,
        YesNoCancel,
        AbortRetryIgnore,
        RetryCancel
    }

    public enum ExceptionMessageBoxSymbol
    {
        None,
        Information,
        Warning,
        Error,
        Question,
        Exclamation,
        Asterisk,
        Hand,
        Stop
    }

    /// <summary>
    /// Shows a message or an exception with its chain of inner exceptions. With the toolbar on,
    /// the technical details (type and stack of each exception) are shown below the message.
    /// </summary>
    public class ExceptionMessageBox
    {
        private readonly Exception exception;

        public ExceptionMessageBox(Exception exception, ExceptionMessageBoxButtons buttons, ExceptionMessageBoxSymbol symbol)
        {
            this.exception = exception;
            this.Buttons = buttons;
            this.Symbol = symbol;
        }

        public ExceptionMessageBox(string text, string caption, ExceptionMessageBoxButtons buttons, ExceptionMessageBoxSymbol symbol)
        {
            this.Text = text;
            this.Caption = caption;
            this.Buttons = buttons;
            this.Symbol = symbol;
        }

        public string Text { get; set; }
        public string Caption { get; set; }
        public bool ShowToolBar { get; set; } = true;
        public ExceptionMessageBoxButtons Buttons { get; set; }
        public ExceptionMessageBoxSymbol Symbol { get; set; }

        /// <summary>The text the box shows: the message, the inner messages and, with the toolbar, the details.</summary>
        public string GetMessageText()
        {
            if (exception == null) return Text ?? string.Empty;
            StringBuilder sb = new StringBuilder(exception.Message);
            for (Exception inner = exception.InnerException; inner != null; inner = inner.InnerException)
            {
                sb.AppendLine().AppendLine().Append("Additional information: ").Append(inner.Message);
            }
            // With the toolbar on, this stub appends each exception's type, message and stack
            // trace to the dialog text itself, whereas the library shows those details only in a
            // separate window opened from the toolbar's technical-details button.
            if (ShowToolBar)
            {
                sb.AppendLine().AppendLine().Append("Technical details:");
                for (Exception ex = exception; ex != null; ex = ex.InnerException)
                {
                    sb.AppendLine().Append(ex.GetType().FullName).Append(": ").Append(ex.Message);
                    if (ex.StackTrace != null) sb.AppendLine().Append(ex.StackTrace);
                }
            }
            return sb.ToString();
        }

        public DialogResult Show(IWin32Window owner)
        {
            string caption = string.IsNullOrEmpty(Caption) ? Application.ProductName : Caption;
            // This stub shows a plain Windows Forms message box, so no toolbar or copy button
            // appears, unlike the library's own dialog.
            return System.Windows.Forms.MessageBox.Show(owner, GetMessageText(), caption, ToButtons(Buttons), ToIcon(Symbol));
        }

        private static MessageBoxButtons ToButtons(ExceptionMessageBoxButtons buttons)
        {
            switch (buttons)
            {
                case ExceptionMessageBoxButtons.OKCancel: return MessageBoxButtons.OKCancel;
                case ExceptionMessageBoxButtons.YesNo: return MessageBoxButtons.YesNo;
                case ExceptionMessageBoxButtons.YesNoCancel: return MessageBoxButtons.YesNoCancel;
                case ExceptionMessageBoxButtons.AbortRetryIgnore: return MessageBoxButtons.AbortRetryIgnore;
                case ExceptionMessageBoxButtons.RetryCancel: return MessageBoxButtons.RetryCancel;
                default: return MessageBoxButtons.OK;
            }
        }

        private static MessageBoxIcon ToIcon(ExceptionMessageBoxSymbol symbol)
        {
            switch (symbol)
            {
                case ExceptionMessageBoxSymbol.Information: return MessageBoxIcon.Information;
                case ExceptionMessageBoxSymbol.Asterisk: return MessageBoxIcon.Asterisk;
                case ExceptionMessageBoxSymbol.Warning: return MessageBoxIcon.Warning;
                case ExceptionMessageBoxSymbol.Exclamation: return MessageBoxIcon.Exclamation;
                case ExceptionMessageBoxSymbol.Error: return MessageBoxIcon.Error;
                case ExceptionMessageBoxSymbol.Hand: return MessageBoxIcon.Hand;
                case ExceptionMessageBoxSymbol.Stop: return MessageBoxIcon.Stop;
                case ExceptionMessageBoxSymbol.Question: return MessageBoxIcon.Question;
                default: return MessageBoxIcon.None;
            }
        }
    }
}
