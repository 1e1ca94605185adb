using Unique.Meta.DBSchema;

namespace Unique.Meta.Report.ViewModel
{
    /// <summary>
    /// A table or view offered as a source while a report is designed, over its schema.
    /// </summary>
    public class SourceItem
    {
        public SourceItem(RootDefinition schemaDef)
        {
            SchemaDef = schemaDef;
        }

        public RootDefinition SchemaDef { get; private set; }

        public string SchemaKey
        {
            get { return SchemaDef?.Key; }
        }
    }
}
