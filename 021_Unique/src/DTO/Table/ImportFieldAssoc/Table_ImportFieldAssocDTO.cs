/*
 * Maps the ImportFieldAssoc table. Each row pairs a source field with a destination field for one
 * import project and adds a default value. SchemaDef and SchemaName list the five column names,
 * DTOBasic carries a row through the attribute mappings, Compare decides whether two rows hold
 * identical values, and Query supplies the typed helper.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.ImportFieldAssoc
{
    /// <summary>
    /// These constants must equal both the Column attribute strings on DTOBasic and the literals
    /// returned by SchemaName. Nothing checks that they agree.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "ImportFieldAssoc";
        public const string FdGUID = "GUID";
        public const string FdImportProjGUID = "ImportProjGUID";
        public const string FdSrcField = "SrcField";
        public const string FdDestField = "DestField";
        public const string FdDefaultValue = "DefaultValue";
    }
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "ImportFieldAssoc";
        }
        public string FnGUID(bool includeTableName = false)
        {
            string fdName = "GUID";
            if (includeTableName)
            {
                fdName = "ImportFieldAssoc." + fdName;
            }
            return fdName;
        }
        public string FnImportProjGUID(bool includeTableName = false)
        {
            string fdName = "ImportProjGUID";
            if (includeTableName)
            {
                fdName = "ImportFieldAssoc." + fdName;
            }
            return fdName;
        }
        public string FnSrcField(bool includeTableName = false)
        {
            string fdName = "SrcField";
            if (includeTableName)
            {
                fdName = "ImportFieldAssoc." + fdName;
            }
            return fdName;
        }
        public string FnDestField(bool includeTableName = false)
        {
            string fdName = "DestField";
            if (includeTableName)
            {
                fdName = "ImportFieldAssoc." + fdName;
            }
            return fdName;
        }
        public string FnDefaultValue(bool includeTableName = false)
        {
            string fdName = "DefaultValue";
            if (includeTableName)
            {
                fdName = "ImportFieldAssoc." + fdName;
            }
            return fdName;
        }
    }
    /// <summary>
    /// With ExplicitColumns, a property without a Column attribute is not read or written. Both
    /// attribute sets on a property must name the same column.
    /// </summary>
    [Serializable]
    [TableOrView("ImportFieldAssoc")]
    [TableName("ImportFieldAssoc")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : CoreBase.DTO.IDTOBase, CoreBase.DTO.GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("ImportProjGUID")]
        [Unique.Lib.NPoco.Column("ImportProjGUID")]
        public System.Guid ImportProjGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SrcField")]
        [Unique.Lib.NPoco.Column("SrcField")]
        public string SrcField { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("DestField")]
        [Unique.Lib.NPoco.Column("DestField")]
        public string DestField { get; set; }

        /// <summary>
        /// DefaultValue is stored as a string whatever the type of the destination field. Null and
        /// an empty string are different values to Compare.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("DefaultValue")]
        [Unique.Lib.NPoco.Column("DefaultValue")]
        public string DefaultValue { get; set; }

        /// <summary>
        /// The shallow copy shares string references with the source, which is harmless because
        /// strings cannot be changed in place.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }



    public class Compare
    {
        /// <summary>
        /// Checks the columns in declaration order and stops at the first mismatch. For example,
        /// two rows that differ only in DefaultValue, "0" and null, pass the first four checks and
        /// fail the last. A null argument throws a NullReferenceException.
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
            // The comparison is ordinal and case-sensitive, so "Yes" and "yes" count as different
            // defaults.
            if (first.DefaultValue != second.DefaultValue)
                return false;
            return true;
        }
    }



    public class Query : CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Pairs DTOBasic with this namespace's SchemaName, so the helper uses ImportFieldAssoc
        /// column names.
        /// </summary>
        public static CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
