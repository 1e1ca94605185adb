/*
 * Builds a table of the problems found in one schema definition, one row per problem, with the
 * columns Field, Status and Message, and returns it empty when nothing is wrong.
 * ValidateMetadataItem checks the fields itself and hands both sides of each relationship to
 * CheckSide. CheckSide looks up the named schema, either the one being checked or one of the
 * schemas given to the constructor. Both methods report through AddError.
 */
using System.Collections.Generic;
using System.Linq;
using Unique.Meta.DBSchema;
using Unique.Meta.Package.Data;

namespace Unique.Meta.Validation
{
    /// <summary>
    /// Checks a schema definition against the schemas that already stand. The result is a table
    /// with one row per problem; its last two columns are the status and the message.
    /// </summary>
    public class SchemaValidation
    {
        public const string StatusError = "Error";

        private readonly Dictionary<string, RootDefinition> m_existingSchema;

        public SchemaValidation(Dictionary<string, RootDefinition> existingSchema)
        {
            // A null dictionary becomes an empty one, so every relationship to another schema is
            // reported as missing.
            m_existingSchema = existingSchema ?? new Dictionary<string, RootDefinition>();
        }

        /// <summary>
        /// A field must have a name and a data type and may stand once; each relationship must
        /// join schemas that stand (or the one being checked) on fields they hold.
        /// </summary>
        public MetaTable ValidateMetadataItem(ValidationParams passedParams)
        {
            // The item must be a RootDefinition; any other type makes this cast throw
            // InvalidCastException.
            RootDefinition schema = (RootDefinition)passedParams.MetadataItem;
            MetaTable table = MetaTable.GetNewMetaTable();
            table.SchemaKey = schema.Key;
            // The columns are added in the same order as AddError appends its values: field,
            // status, message.
            table.Columns.Add(new MetaColumn { DBFieldKey = "Field", DataType = typeof(string).Name });
            table.Columns.Add(new MetaColumn { DBFieldKey = "Status", DataType = typeof(string).Name });
            table.Columns.Add(new MetaColumn { DBFieldKey = "Message", DataType = typeof(string).Name });

            HashSet<string> names = new HashSet<string>();
            foreach (FieldDefinition field in schema.FieldList)
            {
                // An unnamed field is reported under its caption and never enters names, so two
                // unnamed fields are not also reported as duplicates.
                if (string.IsNullOrEmpty(field.Name))
                    AddError(table, field.Caption, "A field of " + schema.Key + " has no name.");
                else if (!names.Add(field.Name))
                    AddError(table, field.Name, "The field " + field.Name + " stands more than once in " + schema.Key + ".");
                // This check is separate from the name checks, so one field can produce two rows.
                if (string.IsNullOrEmpty(field.DataType))
                    AddError(table, field.Name, "The field " + field.Name + " of " + schema.Key + " has no data type.");
            }

            foreach (ForeignKeyDefinition relationship in schema.GetAllRelationships())
            {
                // Both ends of a relationship are checked, so a relationship with both sides wrong
                // gives at least two rows.
                CheckSide(table, schema, relationship, relationship.ParentTableKey, relationship.ParentFieldList);
                CheckSide(table, schema, relationship, relationship.ChildTableKey, relationship.ChildFieldList);
            }
            return table;
        }

        private void CheckSide(MetaTable table, RootDefinition schema, ForeignKeyDefinition relationship, string schemaKey, List<string> fields)
        {
            RootDefinition related;
            // The schema being validated is matched by its own key first, so a relationship to
            // itself passes before that schema is stored among the existing ones. A null key is
            // looked up as an empty string because Dictionary refuses a null key.
            if (schemaKey == schema.Key)
                related = schema;
            else if (!m_existingSchema.TryGetValue(schemaKey ?? string.Empty, out related))
            {
                AddError(table, string.Empty, "The relationship " + relationship + " names the schema " + schemaKey + ", which does not exist.");
                // With the schema missing, its fields are not checked, so a missing schema gives
                // one row for that side.
                return;
            }
            // A null field list checks nothing.
            foreach (string field in fields ?? Enumerable.Empty<string>())
            {
                // Names must match exactly and case-sensitively, so "Id" does not match "ID".
                if (!related.FieldList.Any(f => f.Name == field))
                    AddError(table, field, "The relationship " + relationship + " names the field " + field + ", which " + schemaKey + " does not hold.");
            }
        }

        /// <summary>
        /// The row's values follow the table's column order; relationship errors pass an empty
        /// field.
        /// </summary>
        private static void AddError(MetaTable table, string field, string message)
        {
            MetaRow row = new MetaRow(false);
            row.Data.Add(field);
            row.Data.Add(StatusError);
            row.Data.Add(message);
            table.Rows.Add(row);
        }
    }
}
