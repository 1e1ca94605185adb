/*
 * BuildTable turns the schema's physical fields and unique keys into one CREATE TABLE command. It
 * hangs each foreign key on that command as a separate ALTER TABLE in ForeignKeyQueries, so the
 * referenced tables can exist before the keys are added. BuildIndex is static and makes one CREATE
 * INDEX command for a given table. Every command carries the table name as ObjectName and the
 * import GUID.
 */
using System;
using System.Linq;
using System.Text;
using Unique.Meta.DBSchema;

namespace Unique.Meta.DBTool
{
    /// <summary>
    /// Builds the commands for a table that the database lacks: the CREATE TABLE with its columns
    /// and keys, the foreign keys to add once every new table exists, and its indexes.
    /// </summary>
    public class NewTableBuild
    {
        public NewTableBuild(RootDefinition schema)
        {
            Schema = schema;
        }

        public RootDefinition Schema { get; }

        public SyntaxBuilder BuildTable(Guid? importGuid)
        {
            StringBuilder create = new StringBuilder();
            create.AppendLine("CREATE TABLE " + SyntaxText.Quote(Schema.Key) + " (");
            // Only fields that pass IsPhysical become columns. Columns come first, then key
            // constraints: two fields and a primary key give three lines.
            var parts = Schema.FieldList.Where(MetadataToDatabaseCompare.IsPhysical).Select(f => "    " + SyntaxText.ColumnDefinition(f, true))
                .Concat(Schema.Table.UniqueKeyList.Select(k => "    " + SyntaxText.KeyConstraint(k)));
            // The comma goes between parts only, so the last column or constraint has no trailing
            // comma.
            create.AppendLine(string.Join("," + Environment.NewLine, parts));
            create.Append(")");

            SyntaxBuilder table = new SyntaxBuilder(QueryType.NewTable, create.ToString())
            {
                ObjectName = Schema.Key,
                RelatedImportRecordGuid = importGuid
            };
            foreach (ForeignKeyDefinition fk in Schema.Table.ForeignKeyList)
            {
                table.ForeignKeyQueries.Add(new SyntaxBuilder(QueryType.ForeignKey, SyntaxText.ForeignKey(fk, SyntaxText.ForeignKeyName(fk)))
                {
                    ObjectName = Schema.Key,
                    RelatedImportRecordGuid = importGuid
                });
            }
            return table;
        }

        public static SyntaxBuilder BuildIndex(string tableName, IndexDefinition index, Guid? importGuid)
        {
            // IsClustered is compared with true, so both null and false give NONCLUSTERED.
            string text = "CREATE " + (index.IsClustered == true ? "CLUSTERED" : "NONCLUSTERED") + " INDEX " + SyntaxText.Quote(index.IndexName) +
                          " ON " + SyntaxText.Quote(tableName) + " (" + SyntaxText.IndexFields(index.FieldList) + ")";
            // INCLUDE is written only for a non-empty list, since an empty INCLUDE () is not valid
            // T-SQL.
            if (index.NonIndexedFieldList != null && index.NonIndexedFieldList.Count > 0)
            {
                text += " INCLUDE (" + string.Join(", ", index.NonIndexedFieldList.Select(SyntaxText.Quote)) + ")";
            }
            return new SyntaxBuilder(QueryType.CreateIndex, text) { ObjectName = tableName, RelatedImportRecordGuid = importGuid };
        }
    }
}
