/*
 * Maps rows of VendorMediaImportTemplateRowFilterAlternateMapping to DTOBasic objects. For both
 * attribute families, each row is identified by the pair of a template column GUID and a row
 * filter GUID. The eight column names appear as SchemaDef constants, as SchemaName methods that
 * can prefix the table name, and in the attributes on each property, and all three must carry the
 * same strings. Copy makes a shallow duplicate of a row, Compare.IsMatch checks all eight fields,
 * and Query.GetHelper hands out a new InstanceTableQuery typed on DTOBasic and SchemaName.
 */
using System;


using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.UtilityBase;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.VendorMediaImportTemplateRowFilterAlternateMapping
{
    /// <summary>
    /// SchemaDef
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// The table name and the eight Fd constants are inlined into any code compiled against
        /// them. That code keeps the old strings until it is rebuilt, so a change here has to be
        /// matched in the Column attributes and rolled out with those callers.
        /// </summary>
        public const string TableOrViewName = "VendorMediaImportTemplateRowFilterAlternateMapping";
        public const string FdGUID = "GUID";
        public const string FdVendorMediaImportTemplateRowFilterGUID = "VendorMediaImportTemplateRowFilterGUID";
        public const string FdVendorMediaImportTemplateColumnGUID = "VendorMediaImportTemplateColumnGUID";
        public const string FdRelatedColumnName = "Related_Column_Name";
        public const string FdMask = "Mask";
        public const string FdEquipmentServiceTypeGUID = "EquipmentServiceTypeGUID";
        public const string FdEquipmentServiceMainGUID = "EquipmentServiceMainGUID";
        public const string FdEquipmentServiceItemGUID = "EquipmentServiceItemGUID";
    }
    /// <summary>
    /// SchemaName
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the bare table name. The Fn methods below reuse the same literal as their
        /// prefix, so renaming the table means editing every method in this class.
        /// </summary>
        public string TableOrViewName()
        {
            return "VendorMediaImportTemplateRowFilterAlternateMapping";
        }
        public string FnGUID(bool includeTableName = false)
        {
            string colName = "GUID";
            if (includeTableName) { colName = "VendorMediaImportTemplateRowFilterAlternateMapping." + colName; }
            return colName;
        }
        /// <summary>
        /// FnVendorMediaImportTemplateRowFilterGUID(true) yields
        /// "VendorMediaImportTemplateRowFilterAlternateMapping.VendorMediaImportTemplateRowFilterGUID".
        /// The qualified form matters when this table is joined with
        /// VendorMediaImportTemplateRowFilter. That table also has columns named GUID and
        /// VendorMediaImportTemplateColumnGUID, so a bare name would be ambiguous.
        /// </summary>
        public string FnVendorMediaImportTemplateRowFilterGUID(bool includeTableName = false)
        {
            string colName = "VendorMediaImportTemplateRowFilterGUID";
            if (includeTableName) { colName = "VendorMediaImportTemplateRowFilterAlternateMapping." + colName; }
            return colName;
        }
        public string FnVendorMediaImportTemplateColumnGUID(bool includeTableName = false)
        {
            string colName = "VendorMediaImportTemplateColumnGUID";
            if (includeTableName) { colName = "VendorMediaImportTemplateRowFilterAlternateMapping." + colName; }
            return colName;
        }
        /// <summary>
        /// Related_Column_Name and Mask are plain strings. Their content is not checked or parsed
        /// in this file.
        /// </summary>
        public string FnRelatedColumnName(bool includeTableName = false)
        {
            string colName = "Related_Column_Name";
            if (includeTableName) { colName = "VendorMediaImportTemplateRowFilterAlternateMapping." + colName; }
            return colName;
        }
        public string FnMask(bool includeTableName = false)
        {
            string colName = "Mask";
            if (includeTableName) { colName = "VendorMediaImportTemplateRowFilterAlternateMapping." + colName; }
            return colName;
        }
        public string FnEquipmentServiceTypeGUID(bool includeTableName = false)
        {
            string colName = "EquipmentServiceTypeGUID";
            if (includeTableName) { colName = "VendorMediaImportTemplateRowFilterAlternateMapping." + colName; }
            return colName;
        }
        public string FnEquipmentServiceMainGUID(bool includeTableName = false)
        {
            string colName = "EquipmentServiceMainGUID";
            if (includeTableName) { colName = "VendorMediaImportTemplateRowFilterAlternateMapping." + colName; }
            return colName;
        }
        public string FnEquipmentServiceItemGUID(bool includeTableName = false)
        {
            string colName = "EquipmentServiceItemGUID";
            if (includeTableName) { colName = "VendorMediaImportTemplateRowFilterAlternateMapping." + colName; }
            return colName;
        }
    }
        
    /// <summary>
    /// Vendor Media Import Template Row Filter Alternate Mapping
    /// </summary>
    [Serializable]

    [TableOrView("VendorMediaImportTemplateRowFilterAlternateMapping")]
    [TableName("VendorMediaImportTemplateRowFilterAlternateMapping")]
    [Unique.Lib.NPoco.PrimaryKey("VendorMediaImportTemplateColumnGUID,VendorMediaImportTemplateRowFilterGUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {

		#region Holding Variables


        // Normally DB readable/writable fields
        private Guid fnGUID = default(Guid);
        /// <summary>
        /// Together with the next field this forms the row key. A new DTOBasic holds default(Guid)
        /// in both fields until they are set or a row is read into it.
        /// </summary>
        private Guid fnVendorMediaImportTemplateRowFilterGUID = default(Guid);
        private Guid fnVendorMediaImportTemplateColumnGUID = default(Guid);
        private string fnRelatedColumnName = default(string);
        private string fnMask = default(string);
        /// <summary>
        /// All three equipment references are nullable, so a mapping can leave any of them empty.
        /// Compare.IsMatch treats two nulls as equal, and a null against a value as different.
        /// </summary>
        private Guid? fnEquipmentServiceTypeGUID = default(Guid?);
        private Guid? fnEquipmentServiceMainGUID = default(Guid?);
        private Guid? fnEquipmentServiceItemGUID = default(Guid?);
        #endregion
        #region Db Preloaded Data Override



			
		#endregion
		#region Properties
        // Normally DB readable/writable fields
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get { return this.fnGUID; } set {this.fnGUID = value; }}
        /// <summary>
        /// Marked as a key here. In the comma-separated NPoco PrimaryKey string on the class it
        /// comes second, after the column GUID. Both declarations name the same two columns.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey()]
        [Unique.Utilities.DTO.Reflection.Column("VendorMediaImportTemplateRowFilterGUID")]
        [Unique.Lib.NPoco.Column("VendorMediaImportTemplateRowFilterGUID")]
        public Guid VendorMediaImportTemplateRowFilterGUID { get { return this.fnVendorMediaImportTemplateRowFilterGUID; } set {this.fnVendorMediaImportTemplateRowFilterGUID = value; }}
        [Unique.Utilities.DTO.Reflection.PrimaryKey()]
        [Unique.Utilities.DTO.Reflection.Column("VendorMediaImportTemplateColumnGUID")]
        [Unique.Lib.NPoco.Column("VendorMediaImportTemplateColumnGUID")]
        public Guid VendorMediaImportTemplateColumnGUID { get { return this.fnVendorMediaImportTemplateColumnGUID; } set {this.fnVendorMediaImportTemplateColumnGUID = value; }}
        /// <summary>
        /// As with every property here, the column name appears in both attribute families. A
        /// renamed column needs both attributes, the SchemaDef constant and the SchemaName method
        /// changed together.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Related_Column_Name")]
        [Unique.Lib.NPoco.Column("Related_Column_Name")]
        public string RelatedColumnName { get { return this.fnRelatedColumnName; } set {this.fnRelatedColumnName = value; }}
        [Unique.Utilities.DTO.Reflection.Column("Mask")]
        [Unique.Lib.NPoco.Column("Mask")]
        public string Mask { get { return this.fnMask; } set {this.fnMask = value; }}
        [Unique.Utilities.DTO.Reflection.Column("EquipmentServiceTypeGUID")]
        [Unique.Lib.NPoco.Column("EquipmentServiceTypeGUID")]
        public Guid? EquipmentServiceTypeGUID { get { return this.fnEquipmentServiceTypeGUID; } set {this.fnEquipmentServiceTypeGUID = value; }}
        [Unique.Utilities.DTO.Reflection.Column("EquipmentServiceMainGUID")]
        [Unique.Lib.NPoco.Column("EquipmentServiceMainGUID")]
        public Guid? EquipmentServiceMainGUID { get { return this.fnEquipmentServiceMainGUID; } set {this.fnEquipmentServiceMainGUID = value; }}
        [Unique.Utilities.DTO.Reflection.Column("EquipmentServiceItemGUID")]
        [Unique.Lib.NPoco.Column("EquipmentServiceItemGUID")]
        public Guid? EquipmentServiceItemGUID { get { return this.fnEquipmentServiceItemGUID; } set {this.fnEquipmentServiceItemGUID = value; }}
        #endregion




        #region Improved Compare/Copy
        /// <summary>
        /// A shallow copy through MemberwiseClone. The Guid and nullable Guid fields are duplicated
        /// and the strings are shared immutable instances, so later edits to the copy do not reach
        /// the source.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic) MemberwiseClone();
        }
        #endregion
    }

    public class Compare
    {
        /// <summary>
        /// GUID is compared first even though it is not part of the key. Two rows with the same key
        /// pair but different GUIDs therefore do not match. Both arguments must be non-null. String
        /// fields compare by ordinal value, so "abc" and "ABC" differ.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) { return false; }
            if (first.VendorMediaImportTemplateRowFilterGUID != second.VendorMediaImportTemplateRowFilterGUID) { return false; }
            if (first.VendorMediaImportTemplateColumnGUID != second.VendorMediaImportTemplateColumnGUID) { return false; }
            if (first.RelatedColumnName != second.RelatedColumnName) { return false; }
            if (first.Mask != second.Mask) { return false; }
            if (first.EquipmentServiceTypeGUID != second.EquipmentServiceTypeGUID) { return false; }
            if (first.EquipmentServiceMainGUID != second.EquipmentServiceMainGUID) { return false; }
            if (first.EquipmentServiceItemGUID != second.EquipmentServiceItemGUID) { return false; }
            return true;
        }
    }

    /// <summary>
    /// Each call to GetHelper returns a separate InstanceTableQuery instance. Nothing in this class
    /// holds or reuses one between calls.
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }

}
