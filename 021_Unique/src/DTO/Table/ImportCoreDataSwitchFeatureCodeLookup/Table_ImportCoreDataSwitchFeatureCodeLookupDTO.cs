/*
 * Maps the ImportCoreDataSwitchFeatureCodeLookup table, which has three Guid columns. SchemaDef
 * and SchemaName give the column names, DTOBasic is the row object, Compare tests two rows field
 * by field, and Query hands out a helper typed with DTOBasic and SchemaName.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.ImportCoreDataSwitchFeatureCodeLookup
{
    public class SchemaDef
    {
        public const string TableOrViewName = "ImportCoreDataSwitchFeatureCodeLookup";
        public const string FdGUID = "GUID";
        public const string FdCodeGUID = "CodeGUID";
        public const string FdXMLFileCodeGUID = "XMLFileCodeGUID";
    }
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "ImportCoreDataSwitchFeatureCodeLookup";
        }
        public string FnGUID(bool includeTableName = false)
        {
            string fdName = "GUID";
            if (includeTableName)
            {
                fdName = "ImportCoreDataSwitchFeatureCodeLookup." + fdName;
            }
            return fdName;
        }
        public string FnCodeGUID(bool includeTableName = false)
        {
            string fdName = "CodeGUID";
            if (includeTableName)
            {
                fdName = "ImportCoreDataSwitchFeatureCodeLookup." + fdName;
            }
            return fdName;
        }
        public string FnXMLFileCodeGUID(bool includeTableName = false)
        {
            string fdName = "XMLFileCodeGUID";
            if (includeTableName)
            {
                fdName = "ImportCoreDataSwitchFeatureCodeLookup." + fdName;
            }
            return fdName;
        }
    }
    /// <summary>
    /// Each property carries two Column attributes, one from the reflection utilities and one from
    /// the NPoco layer, and both must name the same column. Because ExplicitColumns is applied, a
    /// new stored property needs its Column attributes.
    /// </summary>
    [Serializable]
    [TableOrView("ImportCoreDataSwitchFeatureCodeLookup")]
    [TableName("ImportCoreDataSwitchFeatureCodeLookup")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : CoreBase.DTO.IDTOBase, CoreBase.DTO.GUIDField
    {
        /// <summary>
        /// GUID is the key under both attribute sets: the reflection PrimaryKey marker here, and
        /// the NPoco PrimaryKey("GUID") on the class.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("CodeGUID")]
        [Unique.Lib.NPoco.Column("CodeGUID")]
        public System.Guid CodeGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("XMLFileCodeGUID")]
        [Unique.Lib.NPoco.Column("XMLFileCodeGUID")]
        public System.Guid XMLFileCodeGUID { get; set; }

        /// <summary>
        /// MemberwiseClone makes a shallow copy. Every field here is a Guid value, so changing the
        /// copy never changes the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }



    public class Compare
    {
        /// <summary>
        /// Compares every column, including the key, and returns false at the first difference. If
        /// either argument is null, reading its GUID throws a NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            if (first.CodeGUID != second.CodeGUID)
                return false;
            if (first.XMLFileCodeGUID != second.XMLFileCodeGUID)
                return false;
            return true;
        }
    }



    public class Query : CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Creates a new InstanceTableQuery on each call; helpers from separate calls share no
        /// instance.
        /// </summary>
        public static CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
