namespace Unique.CAIRS.WPF.Element.DesignGrid
{
    /// <summary>
    /// A row of the design grid. Its heading control resizes it and flags the resize on the
    /// grid's model while the drag lasts.
    /// </summary>
    public class RowModel
    {
        public RowModel(IMainModel parent)
        {
            this.Parent = parent;
        }

        public IMainModel Parent { get; private set; }
    }

    /// <summary>
    /// A column of the design grid. Its heading control resizes it and flags the resize on the
    /// grid's model while the drag lasts.
    /// </summary>
    public class ColumnModel
    {
        public ColumnModel(IMainModel parent)
        {
            this.Parent = parent;
        }

        public IMainModel Parent { get; private set; }
    }

    /// <summary>
    /// One cell of the design grid, at its row and column.
    /// </summary>
    public class CellModel
    {
        public int Row { get; set; }

        public int Column { get; set; }
    }

    /// <summary>
    /// A block of selected cells, from the cell where the selection started to the cell where it
    /// ends.
    /// </summary>
    public class SelectedArea
    {
        public CellModel Start { get; set; }

        public CellModel End { get; set; }
    }
}
