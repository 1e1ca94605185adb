/*
 * Maps the ImportDependencyAssoc table: a Guid key, the import project Guid it belongs to, and a
 * source and destination field name as strings. The schema classes give the column names, DTOBasic
 * holds a row, Compare checks two rows column by column, and Query returns a typed helper built
 * from DTOBasic and SchemaName.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.ImportDependencyAssoc
{
    public class SchemaDef
    {
        public const string TableOrViewName = "ImportDependencyAssoc";
        public const string FdGUID = "GUID";
        public const string FdImportProjGUID = "ImportProjGUID";
        public const string FdSrcField = "SrcField";
        public const string FdDestField = "DestField";
    }
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "ImportDependencyAssoc";
        }
        public string FnGUID(bool includeTableName = false)
        {
            string fdName = "GUID";
            if (includeTableName)
            {
                fdName = "ImportDependencyAssoc." + fdName;
            }
            return fdName;
        }
        public string FnImportProjGUID(bool includeTableName = false)
        {
            string fdName = "ImportProjGUID";
            if (includeTableName)
            {
                fdName = "ImportDependencyAssoc." + fdName;
            }
            return fdName;
        }
        public string FnSrcField(bool includeTableName = false)
        {
            string fdName = "SrcField";
            if (includeTableName)
            {
                fdName = "ImportDependencyAssoc." + fdName;
            }
            return fdName;
        }
        public string FnDestField(bool includeTableName = false)
        {
            string fdName = "DestField";
            if (includeTableName)
            {
                fdName = "ImportDependencyAssoc." + fdName;
            }
            return fdName;
        }
    }
    /// <summary>
    /// Only properties with Column attributes are mapped because of ExplicitColumns. The NPoco and
    /// reflection attributes must list the same column name.
    /// </summary>
    [Serializable]
    [TableOrView("ImportDependencyAssoc")]
    [TableName("ImportDependencyAssoc")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : CoreBase.DTO.IDTOBase, CoreBase.DTO.GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }

        /// <summary>
        /// ImportProjGUID is a non-nullable Guid, so a row without a value reads as Guid.Empty
        /// rather than null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("ImportProjGUID")]
        [Unique.Lib.NPoco.Column("ImportProjGUID")]
        public System.Guid ImportProjGUID { get; set; }

        /// <summary>
        /// SrcField and DestField are plain strings with no length or null checks here, so null is
        /// kept as is.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SrcField")]
        [Unique.Lib.NPoco.Column("SrcField")]
        public string SrcField { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("DestField")]
        [Unique.Lib.NPoco.Column("DestField")]
        public string DestField { get; set; }

        /// <summary>
        /// The copy is shallow: both objects share the same string instances. Strings are
        /// immutable, and setting a property on one object only replaces its own reference.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }



    public class Compare
    {
        /// <summary>
        /// String != compares by value and is case-sensitive and ordinal. For example, "Name" and
        /// "name" do not match, and null does not match "". Two nulls do match.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            if (first.ImportProjGUID != second.ImportProjGUID)
                return false;
            if (first.SrcField != second.SrcField)
                return false;
            if (first.DestField != second.DestField)
                return false;
            return true;
        }
    }



    public class Query : CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Returns a new helper on each call, typed with DTOBasic for rows and SchemaName for
        /// column names.
        /// </summary>
        public static CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
