namespace Unique.Meta.BaseRule
{
    /// <summary>
    /// Gives the rule set of a schema (table) key, which the data layer stores in a ModelState
    /// under "Metadata_RuleSet". The repository holds no rule definitions, so the set carries only
    /// the key it was loaded for.
    /// </summary>
    public static class RuleLoader
    {
        public static RuleSet LoadSchemaRules(string schemaKey)
        {
            return new RuleSet { SchemaKey = schemaKey };
        }
    }
}
