/*
 * Maps rows of the SystemMetadataMainPending table onto DTOBasic. It uses the same
 * MetadataCategory and MetadataKey key, and the same caption and JSON columns, as
 * SystemMetadataMain. It has no IsLimitByProfile or VersionStamp column, and adds a
 * MetaFileImportGUID column instead. SchemaDef and SchemaName repeat the column names for query
 * code. Compare.IsMatch compares all six columns, and Query.GetHelper creates a query helper typed
 * on DTOBasic and SchemaName.
 */
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Meta.Def;

namespace Unique.DTO.Table.SystemMetadataMainPending
{
    /// <summary>
    /// The key declared here is the same category and key pair that SystemMetadataMain uses, and it
    /// has no version column for NPoco to check.
    /// </summary>
    [TableOrView("SystemMetadataMainPending")]
    [TableName("SystemMetadataMainPending")]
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

        [Unique.Utilities.DTO.Reflection.Column("JSONStandard")]
        [Unique.Lib.NPoco.Column("JSONStandard")]
        public string JSONStandard { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("JSONCustom")]
        [Unique.Lib.NPoco.Column("JSONCustom")]
        public string JSONCustom { get; set; }

        /// <summary>
        /// MetaFileImportGUID is a non-nullable Guid, so a new DTOBasic holds Guid.Empty until the
        /// property is set.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("MetaFileImportGUID")]
        [Unique.Lib.NPoco.Column("MetaFileImportGUID")]
        public Guid MetaFileImportGUID { get; set; }

        /// <summary>
        /// Shallow copy. The byte, string and Guid properties make the copy independent of the
        /// original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }

    public class SchemaDef
    {
        public const string TableOrViewName = "SystemMetadataMainPending";  //can be table or view

        public const string FdMetadataCategory = "MetadataCategory";
        public const string FdMetadataKey = "MetadataKey";
        public const string FdCaption = "Caption";
        public const string FdJSONStandard = "JSONStandard";
        public const string FdJSONCustom = "JSONCustom";
        public const string FdMetaFileImportGUID = "MetaFileImportGUID";
    }



    public class SchemaName
    {
        //Section for fields without GUID
        public string TableOrViewName() { return "SystemMetadataMainPending"; }
        /// <summary>
        /// Example: FnMetadataKey(true) returns "SystemMetadataMainPending.MetadataKey", and
        /// FnMetadataKey() returns "MetadataKey".
        /// </summary>
        public string FnMetadataCategory(bool includeTableName = false)
        {
            string ans = "MetadataCategory";
            if (includeTableName) ans = "SystemMetadataMainPending." + ans;
            return ans;
        }
        public string FnMetadataKey(bool includeTableName = false)
        {
            string ans = "MetadataKey";
            if (includeTableName) ans = "SystemMetadataMainPending." + ans;
            return ans;
        }
        public string FnCaption(bool includeTableName = false)
        {
            string ans = "Caption";
            if (includeTableName) ans = "SystemMetadataMainPending." + ans;
            return ans;
        }
        public string FnJSONStandard(bool includeTableName = false)
        {
            string ans = "JSONStandard";
            if (includeTableName) ans = "SystemMetadataMainPending." + ans;
            return ans;
        }
        public string FnJSONCustom(bool includeTableName = false)
        {
            string ans = "JSONCustom";
            if (includeTableName) ans = "SystemMetadataMainPending." + ans;
            return ans;
        }
        public string FnMetaFileImportGUID(bool includeTableName = false)
        {
            string ans = "MetaFileImportGUID";
            if (includeTableName) ans = "SystemMetadataMainPending." + ans;
            return ans;
        }
    }


    public class Compare
    {
        /// <summary>
        /// Every mapped column is compared, including MetaFileImportGUID, so two rows that differ
        /// only in that GUID do not match. A null argument throws NullReferenceException at the
        /// first property read.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.MetadataCategory != second.MetadataCategory) return false;
            if (first.MetadataKey != second.MetadataKey) return false;
            if (first.Caption != second.Caption) return false;
            if (first.JSONStandard != second.JSONStandard) return false;
            if (first.JSONCustom != second.JSONCustom) return false;
            if (first.MetaFileImportGUID != second.MetaFileImportGUID) return false;
            return true;
        }

    }

    /// <summary>
    /// Each call builds a new InstanceTableQuery for this table.
    /// </summary>
    public class Query : CommonTableQuery<DTOBasic> {
        public static InstanceTableQuery<DTOBasic,SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
