/*
 * Describes one row of the Interface911_ColumnMapping table, under the Template911ColumnMapping
 * namespace, as column-name constants, methods that return those names bare or table-qualified, an
 * attributed DTOBasic mapped by both the local reflection layer and NPoco, and a field-by-field
 * match. Each row holds its own key, a parent Interface911GUID, an Index_911, a Table_Name and
 * Field_Name, a Set_Value, and source and field name pairs for the Cisco, AS5300 and CALTETIX
 * columns. Query.GetHelper binds DTOBasic to SchemaName for query building. Here the key column is
 * spelled "Guid" rather than "GUID", so code that writes column names by hand must match this
 * spelling.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.Table.Template911ColumnMapping
{
    public class SchemaDef
    {
        /// <summary>
        /// The table name is Interface911_ColumnMapping; SchemaName and both table attributes on
        /// DTOBasic repeat the same string, so all of them must change together.
        /// </summary>
        public const string TableOrViewName = "Interface911_ColumnMapping";
        /// <summary>
        /// The key column is spelled in mixed case, "Guid", matching the Guid property and the
        /// NPoco.PrimaryKey argument.
        /// </summary>
        public const string FdGuid = "Guid";
        public const string FdInterface911GUID = "Interface911GUID";
        public const string FdIndex911 = "Index_911";
        public const string FdTableName = "Table_Name";
        public const string FdFieldName = "Field_Name";
        public const string FdSetValue = "Set_Value";
        public const string FdCiscoSourceName = "Cisco_Source_Name";
        public const string FdCiscoFieldName = "Cisco_Field_Name";
        public const string FdAS5300SourceName = "AS5300_Source_Name";
        public const string FdAS5300FieldName = "AS5300_Field_Name";
        public const string FdCALTETIXSourceName = "CALTETIX_Source_Name";
        public const string FdCALTETIXFieldName = "CALTETIX_Field_Name";
    }

    public class SchemaName
    {
        public string TableOrViewName() { return "Interface911_ColumnMapping"; }
        /// <summary>
        /// FnGuid(true) yields "Interface911_ColumnMapping.Guid"; with the default false only
        /// "Guid" comes back. The other methods follow the same pattern.
        /// </summary>
        public string FnGuid(bool includeTableName = false) { string field = "Guid"; if (includeTableName) field = "Interface911_ColumnMapping." + field; return field; }
        public string FnInterface911GUID(bool includeTableName = false) { string field = "Interface911GUID"; if (includeTableName) field = "Interface911_ColumnMapping." + field; return field; }
        public string FnIndex911(bool includeTableName = false) { string field = "Index_911"; if (includeTableName) field = "Interface911_ColumnMapping." + field; return field; }
        public string FnTableName(bool includeTableName = false) { string field = "Table_Name"; if (includeTableName) field = "Interface911_ColumnMapping." + field; return field; }
        public string FnFieldName(bool includeTableName = false) { string field = "Field_Name"; if (includeTableName) field = "Interface911_ColumnMapping." + field; return field; }
        public string FnSetValue(bool includeTableName = false) { string field = "Set_Value"; if (includeTableName) field = "Interface911_ColumnMapping." + field; return field; }
        public string FnCiscoSourceName(bool includeTableName = false) { string field = "Cisco_Source_Name"; if (includeTableName) field = "Interface911_ColumnMapping." + field; return field; }
        public string FnCiscoFieldName(bool includeTableName = false) { string field = "Cisco_Field_Name"; if (includeTableName) field = "Interface911_ColumnMapping." + field; return field; }
        public string FnAS5300SourceName(bool includeTableName = false) { string field = "AS5300_Source_Name"; if (includeTableName) field = "Interface911_ColumnMapping." + field; return field; }
        public string FnAS5300FieldName(bool includeTableName = false) { string field = "AS5300_Field_Name"; if (includeTableName) field = "Interface911_ColumnMapping." + field; return field; }
        public string FnCALTETIXSourceName(bool includeTableName = false) { string field = "CALTETIX_Source_Name"; if (includeTableName) field = "Interface911_ColumnMapping." + field; return field; }
        public string FnCALTETIXFieldName(bool includeTableName = false) { string field = "CALTETIX_Field_Name"; if (includeTableName) field = "Interface911_ColumnMapping." + field; return field; }
    }

    [Serializable]
    [TableOrView("Interface911_ColumnMapping")]
    [NPoco.TableName("Interface911_ColumnMapping"), NPoco.PrimaryKey("Guid"), NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase
    {
        [PrimaryKey]
        [Column("Guid")]
        [NPoco.Column("Guid")]
        public Guid Guid { get; set; }
        [Column("Interface911GUID")]
        [NPoco.Column("Interface911GUID")]
        public Guid Interface911GUID { get; set; }
        /// <summary>
        /// Index_911 is held as a string, so it compares as text: "010" and "10" do not match in
        /// IsMatch.
        /// </summary>
        [Column("Index_911")]
        [NPoco.Column("Index_911")]
        public String Index911 { get; set; }
        [Column("Table_Name")]
        [NPoco.Column("Table_Name")]
        public String TableName { get; set; }
        [Column("Field_Name")]
        [NPoco.Column("Field_Name")]
        public String FieldName { get; set; }
        [Column("Set_Value")]
        [NPoco.Column("Set_Value")]
        public String SetValue { get; set; }
        /// <summary>
        /// The Cisco, AS5300 and CALTETIX columns come in source-name and field-name pairs, one pair per
        /// system. Each is an independent nullable string, so one pair can be filled while the
        /// others stay null.
        /// </summary>
        [Column("Cisco_Source_Name")]
        [NPoco.Column("Cisco_Source_Name")]
        public String CiscoSourceName { get; set; }
        [Column("Cisco_Field_Name")]
        [NPoco.Column("Cisco_Field_Name")]
        public String CiscoFieldName { get; set; }
        [Column("AS5300_Source_Name")]
        [NPoco.Column("AS5300_Source_Name")]
        public String AS5300SourceName { get; set; }
        [Column("AS5300_Field_Name")]
        [NPoco.Column("AS5300_Field_Name")]
        public String AS5300FieldName { get; set; }
        [Column("CALTETIX_Source_Name")]
        [NPoco.Column("CALTETIX_Source_Name")]
        public String CALTETIXSourceName { get; set; }
        [Column("CALTETIX_Field_Name")]
        [NPoco.Column("CALTETIX_Field_Name")]
        public String CALTETIXFieldName { get; set; }

        /// <summary>
        /// Shallow copy via MemberwiseClone; all properties are Guids or immutable strings, so
        /// edits to the copy do not reach the original.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
    }

    public class Compare
    {
        /// <summary>
        /// Checks all twelve properties in declaration order and returns false at the first
        /// mismatch. The per-system name columns are independent nullable strings, so a null on one
        /// side and a blank string on the other count as different, while two nulls count as equal.
        /// A null first or second argument throws NullReferenceException.
        /// </summary>
        public static Boolean IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.Guid != second.Guid) return false;
            if (first.Interface911GUID != second.Interface911GUID) return false;
            if (first.Index911 != second.Index911) return false;
            if (first.TableName != second.TableName) return false;
            if (first.FieldName != second.FieldName) return false;
            if (first.SetValue != second.SetValue) return false;
            if (first.CiscoSourceName != second.CiscoSourceName) return false;
            if (first.CiscoFieldName != second.CiscoFieldName) return false;
            if (first.AS5300SourceName != second.AS5300SourceName) return false;
            if (first.AS5300FieldName != second.AS5300FieldName) return false;
            if (first.CALTETIXSourceName != second.CALTETIXSourceName) return false;
            if (first.CALTETIXFieldName != second.CALTETIXFieldName) return false;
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
            // Returns a new helper on each call; no helper instance is cached or shared.
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
