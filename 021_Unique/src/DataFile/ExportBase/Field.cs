namespace Unique.DataFile.ExportBase
{
    /// <summary>
    /// One exported column of a document's schema: the data property it is read from, the heading
    /// caption, and whether it is laid out as a wide column.
    /// </summary>
    public class Field
    {
        public string PropertyName { get; set; }
        public string Caption { get; set; }
        public bool WideColumn { get; set; }
    }
}
