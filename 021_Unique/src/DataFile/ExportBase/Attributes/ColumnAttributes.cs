namespace Unique.DataFile.ExportBase.Attributes
{
    /// <summary>
    /// Width of a range of sheet columns, numbered from 1: ColumnAttributes(1, 3, 24) gives
    /// columns 1 to 3 a width of 24 characters.
    /// </summary>
    public class ColumnAttributes
    {
        public ColumnAttributes(int firstColumn, int lastColumn, double width)
        {
            FirstColumn = firstColumn;
            LastColumn = lastColumn;
            Width = width;
        }

        public int FirstColumn { get; set; }
        public int LastColumn { get; set; }
        public double Width { get; set; }
    }
}
