// Stand-in members of the grid (outside product) that the client's billing forms call.
namespace Infragistics.Win.UltraWinGrid
{
    public partial class UltraGrid
    {
        /// <summary>Puts the grid's layouts back to their defaults (the stand-in grid has only its display layout).</summary>
        public void ResetLayouts()
        {
            ResetDisplayLayout();
        }
    }
}
