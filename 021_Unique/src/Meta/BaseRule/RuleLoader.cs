using Unique.Lib.Model.Display;
using Unique.Meta.Def;

namespace Unique.Meta.BaseRule
{
    /// <summary>
    /// Gives the rule set of a schema (table) key, which the data layer stores in a ModelState under
    /// "Metadata_RuleSet": the stored data rules (DataRule items) that association rows tie to the
    /// table (parent: the table's schema key), as the metadata tool writes them
    /// (Unique.Framework.MetaAssoc.SchemaRule.AllRules).
    /// </summary>
    public static class RuleLoader
    {
        public static RuleSet LoadSchemaRules(string schemaKey)
        {
            var result = new RuleSet { SchemaKey = schemaKey };
            using (CairsSqlServerDB db = new CairsSqlServerDB())
            {
                foreach (string json in db.Fetch<string>("SELECT m.JSONStandard FROM SystemMetadataMain m INNER JOIN SystemMetadataAssociation a" +
                    " ON a.ChildCategory = m.MetadataCategory AND a.ChildKey = m.MetadataKey" +
                    " WHERE a.ParentCategory = @0 AND a.ParentKey = @1 AND a.ChildCategory = @2 ORDER BY m.MetadataKey",
                    (byte)SystemMetadataCategory.DbSchema, schemaKey, (byte)SystemMetadataCategory.DataRule))
                {
                    if (string.IsNullOrEmpty(json)) continue;
                    result.Rules.Add(Util.Builder.DeserializeObject<RuleDefinition>(json));
                }
            }
            return result;
        }
    }
}
