using System;
using System.Collections.Generic;
using System.Linq;
using Unique.Meta.DBSchema;
using Unique.Meta.Report;

namespace Unique.Framework.MetaAssoc
{
    /// <summary>
    /// A report field of the generated schema for the definitions the metadata tool writes
    /// (delivery options, external integrations): the table as the report source and the field's
    /// definition from the schema metadata generated in the same pass.
    /// </summary>
    internal static class SchemaFieldReference
    {
        /// <summary>
        /// The field of the table. Where the schema of the pass is not at hand (null) or does not
        /// list the field, the definition carries the field's name only.
        /// </summary>
        public static FieldBase GetField(Dictionary<string, RootDefinition> schemaDict, string schemaKey, string fieldName)
        {
            FieldDefinition definition = null;
            RootDefinition root;
            if (schemaDict != null && schemaDict.TryGetValue(schemaKey, out root) && root.FieldList != null)
            {
                definition = root.FieldList.FirstOrDefault(field => string.Equals(field.Name, fieldName, StringComparison.OrdinalIgnoreCase));
            }

            return new FieldBase
            {
                Source = new SingleSource { SchemaKey = schemaKey },
                Definition = definition ?? new FieldDefinition { Name = fieldName }
            };
        }
    }
}
