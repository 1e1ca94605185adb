/*
 * Describes one row of the Template411_ColumnMapping table in four forms: column-name constants,
 * methods that return the same names with or without the table prefix, a DTOBasic whose attributes
 * map it for both the local reflection layer and NPoco, and a field-by-field match.
 * Query.GetHelper pairs DTOBasic with SchemaName so query code can get column references from
 * those methods. Each column string is repeated in SchemaDef, SchemaName and the attributes, so
 * renaming a column means changing all three in step.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.Table.Template411ColumnMapping
{
    /// <summary>
    /// Compile-time constants, so they can be used where a constant is required, such as attribute
    /// arguments or switch cases; they hold bare column names with no table prefix.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "Template411_ColumnMapping";
        public const string FdGUID = "GUID";
        public const string FdInterface411GUID = "Interface411GUID";
        public const string FdSortIndex = "Sort_Index";
        public const string FdTableName = "Table_Name";
        public const string FdFieldName = "Field_Name";
        public const string FdCustomName = "Custom_Name";
    }

    public class SchemaName
    {
        public string TableOrViewName() { return "Template411_ColumnMapping"; }
        /// <summary>
        /// With the default false the bare column name comes back; with true it is prefixed by the
        /// table name and a dot, so FnGUID(true) gives "Template411_ColumnMapping.GUID", which
        /// keeps the column unambiguous in a join.
        /// </summary>
        public string FnGUID(bool includeTableName = false) { string field = "GUID"; if (includeTableName) field = "Template411_ColumnMapping." + field; return field; }
        public string FnInterface411GUID(bool includeTableName = false) { string field = "Interface411GUID"; if (includeTableName) field = "Template411_ColumnMapping." + field; return field; }
        public string FnSortIndex(bool includeTableName = false) { string field = "Sort_Index"; if (includeTableName) field = "Template411_ColumnMapping." + field; return field; }
        public string FnTableName(bool includeTableName = false) { string field = "Table_Name"; if (includeTableName) field = "Template411_ColumnMapping." + field; return field; }
        public string FnFieldName(bool includeTableName = false) { string field = "Field_Name"; if (includeTableName) field = "Template411_ColumnMapping." + field; return field; }
        public string FnCustomName(bool includeTableName = false) { string field = "Custom_Name"; if (includeTableName) field = "Template411_ColumnMapping." + field; return field; }
    }

    [Serializable]
    [TableOrView("Template411_ColumnMapping")]
    [NPoco.TableName("Template411_ColumnMapping"), NPoco.PrimaryKey("GUID"), NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [PrimaryKey]
        [Column("GUID")]
        [NPoco.Column("GUID")]
        public Guid GUID { get; set; }
        [Column("Interface411GUID")]
        [NPoco.Column("Interface411GUID")]
        public Guid Interface411GUID { get; set; }
        [Column("Sort_Index")]
        [NPoco.Column("Sort_Index")]
        public Byte SortIndex { get; set; }
        [Column("Table_Name")]
        [NPoco.Column("Table_Name")]
        public String TableName { get; set; }
        [Column("Field_Name")]
        [NPoco.Column("Field_Name")]
        public String FieldName { get; set; }
        [Column("Custom_Name")]
        [NPoco.Column("Custom_Name")]
        public String CustomName { get; set; }

        /// <summary>
        /// MemberwiseClone makes a shallow copy; every property here is a value type or an
        /// immutable string, so setting properties on the copy leaves the original unchanged.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
    }

    public class Compare
    {
        /// <summary>
        /// Stops at the first property that differs and returns true only when all six are equal;
        /// strings compare by value and case, two null strings count as equal, and a null first or
        /// second argument throws NullReferenceException.
        /// </summary>
        public static Boolean IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.Interface411GUID != second.Interface411GUID) return false;
            if (first.SortIndex != second.SortIndex) return false;
            if (first.TableName != second.TableName) return false;
            if (first.FieldName != second.FieldName) return false;
            if (first.CustomName != second.CustomName) return false;
            return true;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Obtains a querying helper here for the sake of brevity
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            // A new helper is built on every call, so callers never share one helper instance.
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
