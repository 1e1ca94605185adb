using System;
using System.Collections.Generic;
using System.Data;
using Newtonsoft.Json;
using Unique.Framework.Security.Model;
using Unique.Lib.Model.Display;
using Unique.Lib.NPoco;
using Unique.Utilities;
using Unique.Utilities.Search;
using DAODataCommand = Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.Meta.DBSchema
{
    /// <summary>
    /// What adding a custom field to a table shares: the SQL type of the field, the secondary
    /// databases that get the column too, the bool column's default (constraint DF__&lt;field&gt;,
    /// the one RemoveCustomSchema drops) and the field's entry in the schema's JSONCustom.
    /// </summary>
    public abstract class BaseCustomField
    {
        protected UserPrivileges _UserPrivs { get; set; }
        protected List<string> _DatabasesToAddColumn { get; set; }
        protected CairsSqlServerDB _Db { get; set; }

        /// <summary>
        /// The SQL Server type of a field of the given data type (a .NET type name, as
        /// FieldDefinition.DataType holds it); a string gets nvarchar of the given length.
        /// </summary>
        protected static string GetSqlDataType(string dataType, int maxLength)
        {
            switch (DBTypeConverter.ConvertToDbType(dataType))
            {
                case DbType.String: return "nvarchar(" + (maxLength > 0 ? maxLength.ToString() : "max") + ")";
                case DbType.Guid: return "uniqueidentifier";
                case DbType.DateTime: return "datetime";
                case DbType.Boolean: return "bit";
                case DbType.Byte: return "tinyint";
                case DbType.Int16: return "smallint";
                case DbType.Int32: return "int";
                case DbType.Int64: return "bigint";
                case DbType.Decimal: return "decimal(18, 4)";
                case DbType.Single: return "real";
                case DbType.Double: return "float";
                case DbType.Binary: return "varbinary(max)";
                default: throw new UniqueException("The data type " + dataType + " can't be used for a custom field");
            }
        }

        protected static bool IsBoolField(string sqlDataType)
        {
            return sqlDataType == "bit";
        }

        /// <summary>
        /// A bool column gets NOT NULL with the default 0, as constraint DF__&lt;field&gt;.
        /// </summary>
        protected static void AddBoolDefaultPart(Sql command, string sqlDataType, string fieldName)
        {
            if (!IsBoolField(sqlDataType)) return;
            command.Append(" NOT NULL CONSTRAINT [" + ("DF__" + fieldName).Replace("]", "]]") + "] DEFAULT (0) ");
        }

        /// <summary>
        /// The secondary databases (SecondaryDatabase), which get the column as well.
        /// </summary>
        protected void GetDatabases()
        {
            var sqlGetAllDatabases = Sql.Builder.Append(" SELECT DatabaseName FROM SecondaryDatabase ");
            _DatabasesToAddColumn = DatabaseCalls.GenericFetch<string>(sqlGetAllDatabases, false);
        }

        /// <summary>
        /// Adds the field to the JSONCustom of the schema's SystemMetadataMain row and writes the
        /// row back.
        /// </summary>
        protected static void InsertCustomField(FieldDefinition fieldDefinition, string schemaKey)
        {
            var schemaRecord = DAODataCommand.CommonQuery<DTO.Table.SystemMetadataMain.DTOBasic>.TrySingle(schemaKey, "MetadataKey");
            if (schemaRecord == null) throw new UniqueException("No schema " + schemaKey);

            var customInfo = string.IsNullOrEmpty(schemaRecord.JSONCustom)
                ? new CustomSchemaItem()
                : JsonConvert.DeserializeObject<CustomSchemaItem>(schemaRecord.JSONCustom);
            customInfo.FieldList.Add(fieldDefinition);

            schemaRecord.JSONCustom = JsonConvert.SerializeObject(customInfo);
            DAODataCommand.CommonTableQuery<DTO.Table.SystemMetadataMain.DTOBasic>.Update(schemaRecord);
        }
    }

    /// <summary>
    /// A custom field to add: the table (SchemaKey), its caption and type; FieldName is the column
    /// name given to it.
    /// </summary>
    public class CustomSchemaInfo
    {
        public string SchemaKey { get; set; }
        public string FieldName { get; set; }
        public string CustomFieldName { get; set; }
        public string DataType { get; set; }
        public int MaxLength { get; set; }
    }
}
