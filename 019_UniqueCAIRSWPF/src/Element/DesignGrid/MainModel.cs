using System;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;
using Unique.Bindable;

namespace Unique.CAIRS.WPF.Element.DesignGrid
{
    /// <summary>
    /// The model of the report template design grid: rows of RowHeight and columns of
    /// ColumnWidth (the steps DesignGrid scrolls by), the cells used so far and the selected
    /// areas. The grid has at least as many rows and columns as fill the view and grows to hold
    /// every cell.
    /// </summary>
    public class MainModel : SimpleBasePropertyManager, IMainModel
    {
        public const double RowHeight = 23;

        public const double ColumnWidth = 120;

        public MainModel()
        {
            m_Cells = new ObservableCollection<CellModel>();
            m_Selections = new ObservableCollection<SelectedArea>();
            m_RowScrollerVisibility = Visibility.Collapsed;
            m_ColumnScrollerVisibility = Visibility.Collapsed;
        }

        ObservableCollection<CellModel> m_Cells;
        public ObservableCollection<CellModel> Cells
        {
            get { return m_Cells; }
            set { SetPropertyField(ref m_Cells, value, "Cells"); }
        }

        ObservableCollection<SelectedArea> m_Selections;
        public ObservableCollection<SelectedArea> Selections
        {
            get { return m_Selections; }
            set { SetPropertyField(ref m_Selections, value, "Selections"); }
        }

        double m_Width;
        public double Width
        {
            get { return m_Width; }
            set
            {
                if (SetPropertyField(ref m_Width, value, "Width")) OnPropertyChanged("ExtendedColumnVisibility");
            }
        }

        double m_Height;
        public double Height
        {
            get { return m_Height; }
            set { SetPropertyField(ref m_Height, value, "Height"); }
        }

        double m_ViewWidth;
        public double ViewWidth
        {
            get { return m_ViewWidth; }
            set
            {
                if (SetPropertyField(ref m_ViewWidth, value, "ViewWidth"))
                {
                    OnPropertyChanged("ExtendedColumnVisibility");
                    AdjustColumnLocation();
                }
            }
        }

        double m_ViewHeight;
        public double ViewHeight
        {
            get { return m_ViewHeight; }
            set
            {
                if (SetPropertyField(ref m_ViewHeight, value, "ViewHeight")) AdjustRowLocation();
            }
        }

        /// <summary>The space right of the last column, shown while the columns do not fill the view.</summary>
        public Visibility ExtendedColumnVisibility
        {
            get { return Width < ViewWidth ? Visibility.Visible : Visibility.Collapsed; }
        }

        double m_ScrollWidth;
        public double ScrollWidth
        {
            get { return m_ScrollWidth; }
            set { SetPropertyField(ref m_ScrollWidth, value, "ScrollWidth"); }
        }

        double m_ScrollHeight;
        public double ScrollHeight
        {
            get { return m_ScrollHeight; }
            set { SetPropertyField(ref m_ScrollHeight, value, "ScrollHeight"); }
        }

        Visibility m_RowScrollerVisibility;
        public Visibility RowScrollerVisibility
        {
            get { return m_RowScrollerVisibility; }
            set { SetPropertyField(ref m_RowScrollerVisibility, value, "RowScrollerVisibility"); }
        }

        Visibility m_ColumnScrollerVisibility;
        public Visibility ColumnScrollerVisibility
        {
            get { return m_ColumnScrollerVisibility; }
            set { SetPropertyField(ref m_ColumnScrollerVisibility, value, "ColumnScrollerVisibility"); }
        }

        int m_RowCount;
        public int RowCount
        {
            get { return m_RowCount; }
            set
            {
                if (SetPropertyField(ref m_RowCount, value, "RowCount")) AdjustRowLocation();
            }
        }

        int m_ColumnCount;
        public int ColumnCount
        {
            get { return m_ColumnCount; }
            set
            {
                if (SetPropertyField(ref m_ColumnCount, value, "ColumnCount")) AdjustColumnLocation();
            }
        }

        bool m_InResize;
        public bool InResize
        {
            get { return m_InResize; }
            set { SetPropertyField(ref m_InResize, value, "InResize"); }
        }

        /// <summary>
        /// Sizes the rows: enough to fill the view and hold every cell; the vertical scroller shows
        /// when they are taller than the view.
        /// </summary>
        public void AdjustRowLocation()
        {
            int needed = Math.Max((int)Math.Ceiling(ViewHeight / RowHeight), Cells.Any() ? Cells.Max(c => c.Row) + 1 : 0);
            if (m_RowCount < needed)
            {
                m_RowCount = needed;
                OnPropertyChanged("RowCount");
            }
            Height = m_RowCount * RowHeight;
            ScrollHeight = Math.Max(0, Height - ViewHeight);
            RowScrollerVisibility = ScrollHeight > 0 ? Visibility.Visible : Visibility.Collapsed;
        }

        /// <summary>
        /// Sizes the columns: enough to fill the view and hold every cell; the horizontal scroller
        /// shows when they are wider than the view.
        /// </summary>
        public void AdjustColumnLocation()
        {
            int needed = Math.Max((int)Math.Ceiling(ViewWidth / ColumnWidth), Cells.Any() ? Cells.Max(c => c.Column) + 1 : 0);
            if (m_ColumnCount < needed)
            {
                m_ColumnCount = needed;
                OnPropertyChanged("ColumnCount");
            }
            Width = m_ColumnCount * ColumnWidth;
            ScrollWidth = Math.Max(0, Width - ViewWidth);
            ColumnScrollerVisibility = ScrollWidth > 0 ? Visibility.Visible : Visibility.Collapsed;
        }

        /// <summary>
        /// The cell under the point of the cell grid; with addIfMissing a cell not used yet is
        /// added (and the grid grows to hold it), else null.
        /// </summary>
        public CellModel GetCell(Point location, bool addIfMissing)
        {
            if (location.X < 0 || location.Y < 0) return null;
            int row = (int)(location.Y / RowHeight);
            int column = (int)(location.X / ColumnWidth);

            var cell = Cells.FirstOrDefault(c => c.Row == row && c.Column == column);
            if (cell == null && addIfMissing)
            {
                cell = new CellModel { Row = row, Column = column };
                Cells.Add(cell);
                AdjustRowLocation();
                AdjustColumnLocation();
            }
            return cell;
        }

        /// <summary>
        /// Selects the cell: alone, or (expandArea) as the new end of the last selected area, or
        /// (addArea) as one more selected area.
        /// </summary>
        public void SetSelectedArea(CellModel selectedCell, bool expandArea = false, bool addArea = false)
        {
            if (selectedCell == null) return;
            if (expandArea && Selections.Any())
            {
                var last = Selections.Last();
                Selections[Selections.Count - 1] = new SelectedArea { Start = last.Start, End = selectedCell };
                return;
            }
            if (!addArea)
            {
                Selections.Clear();
            }
            Selections.Add(new SelectedArea { Start = selectedCell, End = selectedCell });
        }
    }
}
