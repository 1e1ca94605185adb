/*
 * Maps rows of the SystemMetadataAssociationPending table onto DTOBasic. It uses the same four
 * parent and child link columns, and the same composite key, as SystemMetadataAssociation, but has
 * no VersionStamp column. SchemaDef constants and SchemaName methods repeat the column names for
 * query code. Compare.IsMatch compares all four columns, and Query.GetHelper creates a query
 * helper typed on DTOBasic and SchemaName.
 */
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Meta.Def;

namespace Unique.DTO.Table.SystemMetadataAssociationPending
{
    /// <summary>
    /// Every property here is part of the declared key. Changing any property of a loaded row
    /// therefore changes which key it refers to, rather than updating a data column.
    /// </summary>
    [TableOrView("SystemMetadataAssociationPending")]
    [TableName("SystemMetadataAssociationPending")]
    [Unique.Lib.NPoco.PrimaryKey("ChildCategory,ChildKey,ParentCategory,ParentKey")]
    [ExplicitColumns]
    [Serializable]
    public class DTOBasic:IMetadataAssociation, IDTOBase
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("ParentCategory")]
        [Unique.Lib.NPoco.Column("ParentCategory")]
        public byte ParentCategory { get; set; }

        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("ParentKey")]
        [Unique.Lib.NPoco.Column("ParentKey")]
        public string ParentKey { get; set; }

        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("ChildCategory")]
        [Unique.Lib.NPoco.Column("ChildCategory")]
        public byte ChildCategory { get; set; }

        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("ChildKey")]
        [Unique.Lib.NPoco.Column("ChildKey")]
        public string ChildKey { get; set; }

        /// <summary>
        /// Shallow copy. The two bytes and two immutable strings make the copy fully independent of
        /// the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }

    public class SchemaDef
    {
        public const string TableOrViewName = "SystemMetadataAssociationPending";  //can be table or view

        public const string FdParentCategory = "ParentCategory";
        public const string FdParentKey = "ParentKey";
        public const string FdChildCategory = "ChildCategory";
        public const string FdChildKey = "ChildKey";
    }



    public class SchemaName
    {
        //Section for fields without GUID
        public string TableOrViewName() { return "SystemMetadataAssociationPending"; }
        /// <summary>
        /// Example: FnParentCategory(true) returns
        /// "SystemMetadataAssociationPending.ParentCategory", and FnParentCategory() returns
        /// "ParentCategory".
        /// </summary>
        public string FnParentCategory(bool includeTableName = false)
        {
            string ans = "ParentCategory";
            if (includeTableName) ans = "SystemMetadataAssociationPending." + ans;
            return ans;
        }
        public string FnParentKey(bool includeTableName = false)
        {
            string ans = "ParentKey";
            if (includeTableName) ans = "SystemMetadataAssociationPending." + ans;
            return ans;
        }
        public string FnChildCategory(bool includeTableName = false)
        {
            string ans = "ChildCategory";
            if (includeTableName) ans = "SystemMetadataAssociationPending." + ans;
            return ans;
        }
        public string FnChildKey(bool includeTableName = false)
        {
            string ans = "ChildKey";
            if (includeTableName) ans = "SystemMetadataAssociationPending." + ans;
            return ans;
        }
    }


    public class Compare
    {
        /// <summary>
        /// Every column is part of the key, so comparing the four key columns compares the whole
        /// row. The comparison stops at the first difference.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.ParentCategory != second.ParentCategory) return false;
            if (first.ParentKey != second.ParentKey) return false;
            if (first.ChildCategory != second.ChildCategory) return false;
            if (first.ChildKey != second.ChildKey) return false;
            return true;
        }

    }

    /// <summary>
    /// Each call returns a new helper object.
    /// </summary>
    public class Query : CommonTableQuery<DTOBasic> {
        public static InstanceTableQuery<DTOBasic,SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
