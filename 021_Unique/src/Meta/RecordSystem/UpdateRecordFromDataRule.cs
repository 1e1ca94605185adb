using System;
using System.Collections.Generic;
using System.Linq;
using Unique.Lib.NPoco;
using Unique.Meta.BaseRule;
using Unique.Meta.Cache;
using Unique.Utilities;

namespace Unique.Meta.RecordSystem
{
    /// <summary>
    /// After edits of a table's records are saved, its FieldFill data rules fill a field of each
    /// record edited from the record that an edited field points at: rule parameter SourceField is
    /// the field edited, ParentTable the table it points into (matched on QueryFieldName, GUID when
    /// the rule names none), ParentField the value copied, FieldName the field filled.
    /// </summary>
    public class UpdateRecordFromDataRule
    {
        public const string FieldFillRuleKey = "FieldFill";

        private readonly RuleSet _RuleSet;
        private readonly List<RecordChange> _Changes;
        private readonly string _SchemaKey;

        public UpdateRecordFromDataRule(RuleSet ruleSet, List<RecordChange> changes, string schemaKey)
        {
            _RuleSet = ruleSet;
            _Changes = changes;
            _SchemaKey = schemaKey;
        }

        public void UpdateRecordFromFieldFillDataRules()
        {
            string primaryKey = MetadataCache.Instance.FetchSchemaFromCache(_SchemaKey).FieldList[0].Name;
            var queries = new List<Sql>();
            foreach (RuleDefinition rule in _RuleSet.Rules.Where(r => string.Equals(r.RuleKey, FieldFillRuleKey, StringComparison.OrdinalIgnoreCase)))
            {
                string queryField = string.IsNullOrEmpty(rule.GetStringValue("QueryFieldName")) ? "GUID" : rule.GetStringValue("QueryFieldName");
                foreach (RecordChange change in _Changes.Where(c => string.Equals(c.FieldName, rule.GetStringValue("SourceField"), StringComparison.OrdinalIgnoreCase)))
                {
                    queries.Add(Sql.Builder.Append("UPDATE " + QuoteIdentifier(_SchemaKey) + " SET " + QuoteIdentifier(rule.GetStringValue("FieldName")) +
                        " = (SELECT " + QuoteIdentifier(rule.GetStringValue("ParentField")) + " FROM " + QuoteIdentifier(rule.GetStringValue("ParentTable")) +
                        " WHERE " + QuoteIdentifier(queryField) + " = " + QuoteIdentifier(_SchemaKey) + "." + QuoteIdentifier(change.FieldName) + ") WHERE " +
                        QuoteIdentifier(primaryKey) + " = @0", change.SystemRecordReferenceGUID));
                }
            }
            DatabaseCalls.ExecuteQueries(queries);
        }

        /// <summary>The name in brackets, a closing bracket doubled.</summary>
        internal static string QuoteIdentifier(string name)
        {
            return "[" + (name ?? string.Empty).Replace("]", "]]") + "]";
        }
    }
}
