/*
 * Maps rows of the SystemMetadataMain table onto DTOBasic. Rows are keyed by a category byte and a
 * key string, and carry a caption, two JSON text columns, an IsLimitByProfile flag and a
 * row-version VersionStamp. The names the attributes give each column are repeated in the
 * SchemaDef constants and in the SchemaName methods, which can add the table name as a prefix.
 * Compare.IsMatch compares every column except VersionStamp, and Query.GetHelper returns a query
 * helper typed on DTOBasic and SchemaName.
 */
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Meta.Def;

namespace Unique.DTO.Table.SystemMetadataMain
{
    /// <summary>
    /// The key is the pair MetadataCategory and MetadataKey, so the same MetadataKey can appear
    /// once under each category.
    /// </summary>
    [TableOrView("SystemMetadataMain")]
    [TableName("SystemMetadataMain")]
    [Unique.Lib.NPoco.PrimaryKey("MetadataCategory,MetadataKey")]
    [ExplicitColumns]
    [Serializable]
    public class DTOBasic:IMetadataMain, IDTOBase
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("MetadataCategory")]
        [Unique.Lib.NPoco.Column("MetadataCategory")]
        public byte MetadataCategory { get; set; }

        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("MetadataKey")]
        [Unique.Lib.NPoco.Column("MetadataKey")]
        public string MetadataKey { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Caption")]
        [Unique.Lib.NPoco.Column("Caption")]
        public string Caption { get; set; }

        /// <summary>
        /// JSONStandard and JSONCustom are plain strings. Nothing in this class parses them or
        /// checks that they hold valid JSON.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("JSONStandard")]
        [Unique.Lib.NPoco.Column("JSONStandard")]
        public string JSONStandard { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("JSONCustom")]
        [Unique.Lib.NPoco.Column("JSONCustom")]
        public string JSONCustom { get; set; }

        /// <summary>
        /// IsLimitByProfile is a non-nullable bool, so a newly constructed DTOBasic holds false
        /// until the flag is set.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("IsLimitByProfile")]
        [Unique.Lib.NPoco.Column("IsLimitByProfile")]
        public bool IsLimitByProfile { get; set; }

        /// <summary>
        /// VersionStamp is mapped through VersionColumn as a RowVersion rather than through an
        /// NPoco Column attribute, and NotUpdateable marks it as a column that updates do not
        /// write.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("VersionStamp")]
        [NotUpdateable]
        [VersionColumn("VersionStamp", VersionColumnType.RowVersion)]
        public long VersionStamp { get; set; }

        /// <summary>
        /// Shallow copy. The properties are value types and immutable strings, so edits to the copy
        /// never reach the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }

    public class SchemaDef
    {
        public const string TableOrViewName = "SystemMetadataMain";  //can be table or view

        public const string FdMetadataCategory = "MetadataCategory";
        public const string FdMetadataKey = "MetadataKey";
        public const string FdCaption = "Caption";
        public const string FdJSONStandard = "JSONStandard";
        public const string FdJSONCustom = "JSONCustom";
        public const string FdIsLimitByProfile = "IsLimitByProfile";
        public const string FdVersionStamp = "VersionStamp";
    }



    public class SchemaName
    {
        //Section for fields without GUID
        public string TableOrViewName() { return "SystemMetadataMain"; }
        /// <summary>
        /// Example: FnMetadataCategory(true) returns "SystemMetadataMain.MetadataCategory".
        /// </summary>
        public string FnMetadataCategory(bool includeTableName = false)
        {
            string ans = "MetadataCategory";
            if (includeTableName) ans = "SystemMetadataMain." + ans;
            return ans;
        }
        public string FnMetadataKey(bool includeTableName = false)
        {
            string ans = "MetadataKey";
            if (includeTableName) ans = "SystemMetadataMain." + ans;
            return ans;
        }
        public string FnCaption(bool includeTableName = false)
        {
            string ans = "Caption";
            if (includeTableName) ans = "SystemMetadataMain." + ans;
            return ans;
        }
        public string FnJSONStandard(bool includeTableName = false)
        {
            string ans = "JSONStandard";
            if (includeTableName) ans = "SystemMetadataMain." + ans;
            return ans;
        }
        public string FnJSONCustom(bool includeTableName = false)
        {
            string ans = "JSONCustom";
            if (includeTableName) ans = "SystemMetadataMain." + ans;
            return ans;
        }
        public string FnIsLimitByProfile(bool includeTableName = false)
        {
            string ans = "IsLimitByProfile";
            if (includeTableName) ans = "SystemMetadataMain." + ans;
            return ans;
        }
        public string FnVersionStamp(bool includeTableName = false)
        {
            string ans = "VersionStamp";
            if (includeTableName) ans = "SystemMetadataMain." + ans;
            return ans;
        }
    }


    public class Compare
    {
        /// <summary>
        /// Compares the two key columns and the four data columns with ==, stopping at the first
        /// difference. VersionStamp is left out, so two rows with the same data but different
        /// stamps match. String comparison is case-sensitive.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.MetadataCategory != second.MetadataCategory) return false;
            if (first.MetadataKey != second.MetadataKey) return false;
            if (first.Caption != second.Caption) return false;
            if (first.JSONStandard != second.JSONStandard) return false;
            if (first.JSONCustom != second.JSONCustom) return false;
            if (first.IsLimitByProfile != second.IsLimitByProfile) return false;
            return true;
        }

    }

    public class Query : CommonTableQuery<DTOBasic> { public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() { return new InstanceTableQuery<DTOBasic, SchemaName>(); } }
}
