using Unique.Meta.Package.Data;

namespace Unique.Meta.Util
{
    /// <summary>
    /// The report a metadata import hands back to the web client: one row per uploaded file (or
    /// per problem found in it), each with its result and a message.
    /// </summary>
    public static class ImportMetadata
    {
        public const string ResultSuccess = "Success";
        public const string ResultFailed = "Failed";

        /// <summary>A report with one empty table of the columns Result and Message.</summary>
        public static MetaSet GetNewWebImportSet()
        {
            MetaSet set = MetaSet.GetNewMetaSet();
            set.Tables[0].SchemaKey = "MetadataImport";
            set.Tables[0].Columns.Add(new MetaColumn { DBFieldKey = "Result", DataType = typeof(string).Name });
            set.Tables[0].Columns.Add(new MetaColumn { DBFieldKey = "Message", DataType = typeof(string).Name });
            return set;
        }

        /// <summary>A row of that report.</summary>
        public static MetaRow CreateImportMetaRow(bool success, string message)
        {
            var row = new MetaRow(true);
            row.Data.Add(success ? ResultSuccess : ResultFailed);
            row.Data.Add(message);
            return row;
        }
    }
}
