/*
 * A metadata item with a fixed key and caption. Through Builder, its JSON deserializes to a
 * string-keyed dictionary of schema table or view changes.
 */
using Newtonsoft.Json;
using System.Collections.Generic;
using Unique.Meta.DBTool;
using Unique.Meta.Util;

namespace Unique.Meta.DBSchema
{
    public class SchemaDeleteRenameList : BaseMetaData
    {
        public SchemaDeleteRenameList() : base(1, Meta.Def.SystemMetadataCategory.SchemaMeta)
        {
            Key = "SchemaRenameDeleteList";
            Caption = "Schema Rename Delete List";
        }

        public static Dictionary<string, SchemaTableViewChange> DeserializeObject(string jsonData)
        {
            return Builder.DeserializeObject<Dictionary<string, SchemaTableViewChange>>(jsonData);
        }
    }
}
