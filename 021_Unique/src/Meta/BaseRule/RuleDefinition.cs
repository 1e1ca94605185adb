using System;
using System.Collections.Generic;
using Unique.Meta.Def;

namespace Unique.Meta.BaseRule
{
    /// <summary>
    /// A data rule: what a table's record fills in or creates when it is saved (e.g. the next
    /// number of an increment rule). RuleKey names the kind of rule, SchemaKey the table it runs
    /// for, and Parameters its settings by name (e.g. FieldName, ParentTable, QueryFieldName).
    /// A SystemMetadataMain row of the DataRule category stores it; an association row ties it to
    /// its table (parent: the table's schema key, child: the rule).
    /// </summary>
    public class RuleDefinition : BaseMetaData
    {
        public RuleDefinition() : base(1, SystemMetadataCategory.DataRule)
        {
            Parameters = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
        }

        /// <summary>The kind of rule, which the record system picks its code by.</summary>
        public string RuleKey { get; set; }

        /// <summary>The table (schema key) the rule runs for.</summary>
        public string SchemaKey { get; set; }

        public Dictionary<string, string> Parameters { get; set; }

        /// <summary>The named parameter, or an empty string when the rule has none by that name.</summary>
        public string GetStringValue(string parameterName)
        {
            string value;
            return Parameters != null && Parameters.TryGetValue(parameterName, out value) && value != null ? value : string.Empty;
        }

        /// <summary>A rule of the kind for the table; its key is "Table.RuleKey.Name".</summary>
        public static RuleDefinition NewRule(string schemaKey, string ruleKey, string name, string caption)
        {
            return new RuleDefinition
            {
                Key = schemaKey + "." + ruleKey + "." + name,
                Caption = caption,
                SchemaKey = schemaKey,
                RuleKey = ruleKey
            };
        }
    }
}
