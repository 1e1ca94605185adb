/*
 * Produces T-SQL fragments as plain strings for the other builders to join into commands. Quote
 * and Literal do the escaping that every name and text value goes through. ColumnDefinition
 * combines SqlType, Length and DefaultText into a column clause. KeyConstraint and ForeignKey
 * reuse Quote and IndexFields, and ForeignKeyName supplies the name ForeignKey needs when the
 * schema gives none.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlTypes;
using System.Linq;
using Unique.Meta.DBSchema;

namespace Unique.Meta.DBTool
{
    /// <summary>
    /// The T-SQL pieces the database tool writes: quoted names and a column's type as SQL Server
    /// stores the schema field's .NET type.
    /// </summary>
    internal static class SyntaxText
    {
        public static string Quote(string name)
        {
            // A name already in brackets loses one outer pair so it is not quoted twice. Any ]
            // inside is then doubled: "[Order]" gives [Order], and "a]b" gives [a]]b].
            string bare = name.Trim();
            if (bare.StartsWith("[") && bare.EndsWith("]")) bare = bare.Substring(1, bare.Length - 2);
            return "[" + bare.Replace("]", "]]") + "]";
        }

        public static string Literal(string text)
        {
            // The N prefix makes a Unicode literal, and single quotes are doubled: O'Brien gives
            // N'O''Brien'.
            return "N'" + text.Replace("'", "''") + "'";
        }

        /// <summary>The SQL type of the field, or null when its type has no column type.</summary>
        public static string SqlType(FieldDefinition field)
        {
            Type type = field.GetFieldType();
            if (type == typeof(string)) return "NVarChar(" + Length(field.MaxLength) + ")";
            if (type == typeof(Guid)) return "UniqueIdentifier";
            if (type == typeof(long)) return "BigInt";
            if (type == typeof(int)) return "Int";
            if (type == typeof(short)) return "SmallInt";
            if (type == typeof(byte)) return "TinyInt";
            if (type == typeof(bool)) return "Bit";
            if (type == typeof(decimal)) return "Money";
            if (type == typeof(double)) return "Float";
            if (type == typeof(float)) return "Real";
            if (type == typeof(DateTime)) return "DateTime";
            // The generator writes a type's short name, which GetFieldType turns into object for the SqlTypes.
            if (type == typeof(byte[]) || type == typeof(SqlBinary) || field.DataType == nameof(SqlBinary)) return "VarBinary(" + Length(field.MaxLength) + ")";
            if (type == typeof(SqlDateTime) || field.DataType == nameof(SqlDateTime)) return "rowversion";
            return null;
        }

        private static string Length(int maxLength)
        {
            // Lengths from 1 to 3999 are written as given. Zero, a negative value, or 4000 and
            // above become max: 50 gives NVarChar(50), 4000 gives NVarChar(max).
            return maxLength > 0 && maxLength < 4000 ? maxLength.ToString() : "max";
        }

        /// <summary>Column definition for CREATE TABLE or ADD: name, type, default and nullability.</summary>
        public static string ColumnDefinition(FieldDefinition field, bool withDefault)
        {
            string sqlType = SqlType(field);
            string text = Quote(field.Name) + " " + sqlType;
            // A rowversion column gets neither a default nor a NULL or NOT NULL clause.
            if (sqlType == "rowversion") return text;
            if (withDefault && !string.IsNullOrEmpty(field.FieldDefaultValue))
            {
                text += " DEFAULT " + DefaultText(field.FieldDefaultValue);
            }
            return text + (field.Required ? " NOT NULL" : " NULL");
        }

        /// <summary>Defaults are kept as the generator wrote them; its GUID default is SQL Server's NEWID().</summary>
        private static string DefaultText(string defaultValue)
        {
            // The GenGUID() match ignores case, so genguid() also becomes (NEWID()).
            if (string.Equals(defaultValue, "GenGUID()", StringComparison.OrdinalIgnoreCase)) return "(NEWID())";
            // A value is wrapped in parentheses unless it already starts with one: 0 gives (0),
            // and (getdate()) stays as it is.
            return defaultValue.StartsWith("(") ? defaultValue : "(" + defaultValue + ")";
        }

        public static string KeyConstraint(UniqueKeyDefinition key)
        {
            // A null IsPrimaryKey gives UNIQUE, and a null IsClustered gives NONCLUSTERED.
            string kind = key.IsPrimaryKey == true ? "PRIMARY KEY" : "UNIQUE";
            string clustered = key.IsClustered == true ? " CLUSTERED" : " NONCLUSTERED";
            return "CONSTRAINT " + Quote(key.IndexName) + " " + kind + clustered + " (" + IndexFields(key.FieldList) + ")";
        }

        public static string IndexFields(IEnumerable<IndexField> fields)
        {
            // Only descending fields get a marker; ascending ones rely on SQL Server's default
            // order.
            return string.Join(", ", fields.Select(f => Quote(f.FieldName) + (f.IsDescending ? " DESC" : "")));
        }

        public static string ForeignKey(ForeignKeyDefinition fk, string constraintName)
        {
            // The constraint is added to the child table and points at the parent's fields in list
            // order.
            return "ALTER TABLE " + Quote(fk.ChildTableKey) + " ADD CONSTRAINT " + Quote(constraintName) +
                   " FOREIGN KEY (" + string.Join(", ", fk.ChildFieldList.Select(Quote)) + ") REFERENCES " + Quote(fk.ParentTableKey) +
                   " (" + string.Join(", ", fk.ParentFieldList.Select(Quote)) + ")" +
                   Action(" ON UPDATE ", fk.UpdateRule) + Action(" ON DELETE ", fk.DeleteRule);
        }

        private static string Action(string clause, System.Data.Rule rule)
        {
            switch (rule)
            {
                case System.Data.Rule.Cascade: return clause + "CASCADE";
                case System.Data.Rule.SetNull: return clause + "SET NULL";
                case System.Data.Rule.SetDefault: return clause + "SET DEFAULT";
                // NoAction and any other rule add no clause, which SQL Server treats as NO ACTION.
                default: return string.Empty;
            }
        }

        /// <summary>The constraint name of a foreign key: its own, or FK_child_parent_fields.</summary>
        public static string ForeignKeyName(ForeignKeyDefinition fk)
        {
            if (!string.IsNullOrEmpty(fk.ConstraintName)) return fk.ConstraintName;
            // The generated name is unquoted here; ForeignKey quotes it. Child Order, parent
            // Customer and field CustomerId give FK_Order_Customer_CustomerId.
            return "FK_" + fk.ChildTableKey + "_" + fk.ParentTableKey + "_" + string.Join("_", fk.ChildFieldList);
        }
    }
}
