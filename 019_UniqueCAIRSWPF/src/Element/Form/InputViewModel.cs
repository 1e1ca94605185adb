namespace Unique.CAIRS.WPF.Element.Form
{
    /// <summary>
    /// The answer of an input dialog: whether it was cancelled and the text entered.
    /// </summary>
    public class InputViewModel
    {
        /// <summary>True unless the user confirmed with OK.</summary>
        public bool IsCancelled { get; set; }

        /// <summary>The text entered (set when confirmed).</summary>
        public string UserInput { get; set; }
    }
}
