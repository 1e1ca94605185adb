namespace Unique.Meta.BaseRule
{
    /// <summary>
    /// The metadata rules of one table, which the data layer stores in a ModelState under
    /// "Metadata_RuleSet" and the edit controls pass on (IMetaEditControl.MetaRuleSet).
    /// </summary>
    public class RuleSet
    {
        /// <summary>The schema (table) key the set was loaded for.</summary>
        public string SchemaKey { get; set; }

        /// <summary>The rules of the table (empty when it has none).</summary>
        public System.Collections.Generic.List<RuleDefinition> Rules { get; set; } = new System.Collections.Generic.List<RuleDefinition>();
    }
}
