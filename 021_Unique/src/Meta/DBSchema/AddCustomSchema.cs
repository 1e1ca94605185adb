/*
 * Adds a custom column to a table. It picks the next misc field name from the cached schema,
 * alters the table in the current database and in each database listed in _DatabasesToAddColumn,
 * then records the field definition, a report customization and the schema cache entry. The static
 * AddCustomField is the entry point: it builds a private instance whose fields carry the props,
 * the SQL type and the connection through the step methods in a fixed order. For boolean types the
 * definition gets default "0" and every existing row is set to 0.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Unique.Framework.Security.Model;
using Unique.Lib.Model.Display;
using Unique.Lib.NPoco;
using Unique.Meta.Def;
using Unique.Meta.Report;
using Unique.Meta.SystemLibrary;
using Unique.Utilities;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Meta.Cache;

namespace Unique.Meta.DBSchema
{
    public class AddCustomSchema : BaseCustomField
    {
        private CustomSchemaInfo _FieldProps { get; set; }
        private string _SqlDataType { get; set; }
        
        public static string AddCustomField(CustomSchemaInfo fieldProps, UserPrivileges userPrivs, CairsSqlServerDB db)
        {
            // Fails before any database work when no table key is given.
            if (string.IsNullOrEmpty(fieldProps.SchemaKey)) throw new UniqueException("No table selected", new Exception("SchemaKey property is empty"));
            var schema = new AddCustomSchema(fieldProps, userPrivs,db);
            schema.AddCustomField();
            // Returns the generated column name, such as "Orders_Custom_Misc_4", not the caption
            // the user typed.
            return schema._FieldProps.FieldName;
        }


        private AddCustomSchema(CustomSchemaInfo fieldProps, UserPrivileges userPrivs, CairsSqlServerDB db)
        {
            _FieldProps = fieldProps;
            _FieldProps.MaxLength = _FieldProps.MaxLength;
            _UserPrivs = userPrivs;
            _DatabasesToAddColumn = new List<string>();
            _Db = db;
        }

        private void AddCustomField()
        {
            // The name must be fixed first, because every later step reads _FieldProps.FieldName,
            // from the ALTER statements to the cache entry.
            DetermineFieldName();

            // The SQL type is computed once and reused by both ALTER paths, the bool default
            // checks and the final UPDATE.
            _SqlDataType = GetSqlDataType(_FieldProps.DataType, _FieldProps.MaxLength);

            GetDatabases();

            AddColumnToCurrentDatabase();

            AddColumnToDatabases();

            // Metadata is written only after the columns exist, so an ALTER that throws stops the
            // sequence before any definition is stored.
            var fieldDefinition = CreateCustomField();

            InsertCustomField(fieldDefinition, _FieldProps.SchemaKey);

            ReportLibrary.InsertNewFieldCustomization(_FieldProps.SchemaKey, _FieldProps.FieldName, _FieldProps.CustomFieldName);

            MetadataCache.Instance.AddCustomFieldToSchemaCache(_FieldProps.SchemaKey, fieldDefinition);

            // Runs last, after the column exists, and only touches rows when the type counts as
            // boolean.
            UpdateTableForBoolField();
        }


        private void DetermineFieldName()
        {
            var root = MetadataCache.Instance.FetchSchemaFromCache(_FieldProps.SchemaKey);
            // Example: SchemaKey "Orders" with MaxMiscField 3 gives "Orders_Custom_Misc_4". The
            // number comes from the cached schema, so the cache must already hold this table.
            _FieldProps.FieldName = string.Format("{0}_Custom_Misc_{1}", _FieldProps.SchemaKey, (root.MaxMiscField + 1));
        }

        private void AddColumnToDatabases()
        {
            foreach (var database in _DatabasesToAddColumn)
            {
                AddColumnToTable(database);
            }
        }

        /// <summary>
        /// The definition's MaxLength is the requested MaxLength, which also sets the SQL type.
        /// </summary>
        private FieldDefinition CreateCustomField()
        {
            var fieldDef = new FieldDefinition()
            {
                Name = _FieldProps.FieldName,
                DataType = _FieldProps.DataType,
                Caption = _FieldProps.CustomFieldName,
                MaxLength = _FieldProps.MaxLength,
                CanEdit = true,

            };

            // Bool fields get "0" as their default, so the definition agrees with the UPDATE done
            // in UpdateTableForBoolField.
            if (IsBoolField(_SqlDataType))
            {
                fieldDef.FieldDefaultValue = "0";
            }

            return fieldDef;
        }

        private void AddColumnToCurrentDatabase()
        {
            // Targets the table on the _Db connection. The trailing space leaves room for the
            // default clause that AddBoolDefaultPart may append to the same command.
            var command = Sql.Builder.Append("ALTER TABLE " + QuoteIdentifier(_FieldProps.SchemaKey) + " ADD " + QuoteIdentifier(_FieldProps.FieldName) + " " + _SqlDataType + " ");
            AddBoolDefaultPart(command, _SqlDataType, _FieldProps.FieldName);

            DatabaseCalls.ExecuteSimpleQuery(command, _Db);
        }

        private static string QuoteIdentifier(string name)
        {
            // Brackets a name for SQL Server and doubles any closing bracket, so "a]b" becomes
            // "[a]]b]".
            return "[" + name.Replace("]", "]]") + "]";
        }

        private void AddColumnToTable(string databaseName)
        {
            // Prefixes the table with databaseName and ".dbo.", e.g. "Archive.dbo.[Orders]", and
            // still runs through the same _Db connection as the current-database ALTER.
            var command = Sql.Builder.Append("ALTER TABLE " + databaseName + ".dbo." + QuoteIdentifier(_FieldProps.SchemaKey) + " ADD " + QuoteIdentifier(_FieldProps.FieldName) + " " + _SqlDataType + " ");
            AddBoolDefaultPart(command, _SqlDataType, _FieldProps.FieldName);
            DatabaseCalls.ExecuteSimpleQuery(command, _Db);
        }

        private void UpdateTableForBoolField()
        {
            if (!IsBoolField(_SqlDataType)) return;
            // Sets the new column to 0 in every existing row of the table on the current
            // connection, with 0 passed as parameter @0.
            var sql = Sql.Builder.Append(" UPDATE " + QuoteIdentifier(_FieldProps.SchemaKey) + " SET " + QuoteIdentifier(_FieldProps.FieldName) + " = @0 ", 0);
            DatabaseCalls.ExecuteSimpleQuery(sql, _Db);
        }
    }
}
