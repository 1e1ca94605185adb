namespace Unique.Meta.Package.Data
{
    /// <summary>
    /// A column of a MetaTable: the schema field it shows, its data type name and its edit mask.
    /// </summary>
    public class MetaColumn
    {
        public string DBFieldKey { get; set; }

        public string DataType { get; set; }

        public string Mask { get; set; }
    }
}
