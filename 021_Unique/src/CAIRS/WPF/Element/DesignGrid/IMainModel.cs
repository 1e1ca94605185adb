/*
 * Contract for a design-grid model with observable cell and selection collections, size, view and
 * scroll dimensions, scroller visibilities, row and column counts and an InResize flag. It also
 * provides methods to realign rows and columns, look up a cell by point and set the selection.
 * ObservableCollection raises change notifications, so WPF bindings see added and removed cells
 * and selections.
 */
using System.Collections.ObjectModel;
using System.Windows;

namespace Unique.CAIRS.WPF.Element.DesignGrid
{
    public interface IMainModel
    {
        ObservableCollection<CellModel> Cells { get; set; }

        ObservableCollection<SelectedArea> Selections { get; set; }

        double Width { get; set; }

        double Height { get; set; }

        double ViewWidth { get; set; }

        /// <summary>
        /// ExtendedColumnVisibility is the only visibility with no setter here, so callers can only
        /// read it.
        /// </summary>
        Visibility ExtendedColumnVisibility { get; }

        double ViewHeight { get; set; }

        double ScrollWidth { get; set; }

        double ScrollHeight { get; set; }

        Visibility RowScrollerVisibility { get; set; }

        Visibility ColumnScrollerVisibility { get; set; }

        int RowCount { get; set; }

        int ColumnCount { get; set; }

        bool InResize { get; set; }

        void AdjustRowLocation();

        void AdjustColumnLocation();

        /// <summary>
        /// The caller chooses through addIfMissing whether a lookup may add a cell.
        /// </summary>
        CellModel GetCell(Point location, bool addIfMissing);

        /// <summary>
        /// Both flags default to false, so a call passing only a cell sends false for each.
        /// </summary>
        void SetSelectedArea(CellModel selectedCell, bool expandArea = false, bool addArea = false);
    }
}
