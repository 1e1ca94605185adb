/*
 * Maps rows of the SystemMetadataAssociation table onto DTOBasic. Each row links a parent, given
 * by a category byte and a key string, to a child given the same way, and VersionStamp holds a row
 * version. All four link columns together form the primary key. SchemaDef and SchemaName repeat
 * the column names used in the attributes. Compare.IsMatch compares only the link columns, and
 * Query.GetHelper builds a query helper typed on DTOBasic and SchemaName.
 */
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Meta.Def;

namespace Unique.DTO.Table.SystemMetadataAssociation
{
    /// <summary>
    /// The NPoco key string lists the child columns first, while the properties declare the parent
    /// first. The key is made of all four columns, and each of them also carries the reflection
    /// PrimaryKey attribute.
    /// </summary>
    [TableOrView("SystemMetadataAssociation")]
    [TableName("SystemMetadataAssociation")]
    [Unique.Lib.NPoco.PrimaryKey("ChildCategory,ChildKey,ParentCategory,ParentKey")]
    [ExplicitColumns]
    [Serializable]
    public class DTOBasic:IMetadataAssociation, IDTOBase
    {
        /// <summary>
        /// Both category columns are bytes, so they can only hold values from 0 to 255.
        /// </summary>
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
        /// VersionStamp has no NPoco Column attribute. It is mapped through VersionColumn as a
        /// RowVersion instead, and NotUpdateable marks it as a column that updates do not write.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("VersionStamp")]
        [NotUpdateable]
        [VersionColumn("VersionStamp", VersionColumnType.RowVersion)]
        public long VersionStamp { get; set; }

        /// <summary>
        /// Shallow copy. Every property is a value type or an immutable string, so the copy can be
        /// edited without affecting the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }

    public class SchemaDef
    {
        public const string TableOrViewName = "SystemMetadataAssociation";  //can be table or view

        public const string FdParentCategory = "ParentCategory";
        public const string FdParentKey = "ParentKey";
        public const string FdChildCategory = "ChildCategory";
        public const string FdChildKey = "ChildKey";
        public const string FdVersionStamp = "VersionStamp";
    }



    public class SchemaName
    {
        //Section for fields without GUID
        public string TableOrViewName() { return "SystemMetadataAssociation"; }
        public string FnParentCategory(bool includeTableName = false)
        {
            string ans = "ParentCategory";
            if (includeTableName) ans = "SystemMetadataAssociation." + ans;
            return ans;
        }
        public string FnParentKey(bool includeTableName = false)
        {
            string ans = "ParentKey";
            if (includeTableName) ans = "SystemMetadataAssociation." + ans;
            return ans;
        }
        public string FnChildCategory(bool includeTableName = false)
        {
            string ans = "ChildCategory";
            if (includeTableName) ans = "SystemMetadataAssociation." + ans;
            return ans;
        }
        public string FnChildKey(bool includeTableName = false)
        {
            string ans = "ChildKey";
            if (includeTableName) ans = "SystemMetadataAssociation." + ans;
            return ans;
        }
        /// <summary>
        /// Example: FnVersionStamp(true) returns "SystemMetadataAssociation.VersionStamp".
        /// </summary>
        public string FnVersionStamp(bool includeTableName = false)
        {
            string ans = "VersionStamp";
            if (includeTableName) ans = "SystemMetadataAssociation." + ans;
            return ans;
        }
    }


    public class Compare
    {
        /// <summary>
        /// Only the four key columns are compared, so two rows whose VersionStamp values differ
        /// still match. String keys compare case-sensitively, and a null key matches only another
        /// null.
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

    public class Query : CommonTableQuery<DTOBasic> { public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() { return new InstanceTableQuery<DTOBasic, SchemaName>(); } }
}
