// Stand-in members of the grid and label (outside product) that the client's forms call.
using System.Drawing;

namespace Infragistics.Win.UltraWinGrid
{
    public partial class UltraGrid
    {
        /// <summary>Puts the layout's appearance, override and group-by box back to their defaults and shows the grid with them.</summary>
        public void ResetDisplayLayout()
        {
            DisplayLayout.ResetToDefaults();
            ApplyLayout();
        }
    }

    public partial class UltraGridLayout
    {
        internal void ResetToDefaults()
        {
            appearance = null;
            overrideSettings = null;
            groupByBox = null;
        }
    }
}

namespace Infragistics.Win.Misc
{
    public partial class UltraLabel
    {
        /// <summary>The space around the text: Width on the left and right, Height on the top and bottom.</summary>
        public new Size Padding
        {
            get { return new Size(base.Padding.Left, base.Padding.Top); }
            set { base.Padding = new System.Windows.Forms.Padding(value.Width, value.Height, value.Width, value.Height); }
        }
    }
}
