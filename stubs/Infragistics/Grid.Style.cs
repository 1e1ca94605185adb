// Stand-in members of the grid (outside product) that the client's forms set.
namespace Infragistics.Win.UltraWinGrid
{
    public partial class UltraGrid
    {
        /// <summary>The name of the style library the grid takes its look from; the stand-in keeps the name only (it draws with the standard look).</summary>
        public string StyleLibraryName { get; set; }

        /// <summary>The name of the style set of the style library the grid uses; kept only, as StyleLibraryName.</summary>
        public string StyleSetName { get; set; }
    }
}
