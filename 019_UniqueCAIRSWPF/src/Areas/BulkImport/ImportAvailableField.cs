using Unique.Meta.DBSchema;

namespace Unique.Meta.Report.ViewModel
{
    /// <summary>
    /// A column of an import sheet offered to the import template's search: a text field named by
    /// the column's heading, with no source of the database.
    /// </summary>
    public class ImportAvailableField : AvailableField
    {
        public ImportAvailableField(string heading)
            : base(null, new FieldDefinition { Name = heading, Caption = heading, DataType = typeof(string).Name })
        {
        }
    }
}
