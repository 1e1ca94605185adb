/*
 * Maps the CrossNetworkDevicePortPath table for NPoco and the project's reflection attributes.
 * Each row has a GUID key, an int sequence number, and two GUID columns named after a cross
 * network device port and a connection path. SchemaDef holds the names, and SchemaName returns
 * them, optionally table-qualified. DTOBasic carries a row, Compare.IsMatch tests all four fields,
 * and Query.GetHelper pairs DTOBasic with SchemaName in a new InstanceTableQuery.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using System;
using SD = Unique.DTO.Table.CrossNetworkDevicePortPath.SchemaDef;

namespace Unique.DTO.Table.CrossNetworkDevicePortPath
{
    public class SchemaDef
    {
        public const string TableOrViewName = "CrossNetworkDevicePortPath";
        public const string FdGUID = "GUID";
        public const string FdCrossPathSequence = "Cross_Path_Sequence";
        public const string FdCrossNetworkDevicePortGUID = "CrossNetworkDevicePortGUID";
        public const string FdConnectionPathGUID = "ConnectionPathGUID";
    }

    /// <summary>
    /// Each method returns the plain column name, or the table-qualified form when includeTableName
    /// is true, e.g. FnCrossPathSequence(true) returns
    /// "CrossNetworkDevicePortPath.Cross_Path_Sequence".
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SD.TableOrViewName;
        }

        public string FnGUID(bool includeTableName = false)
        {
            string returnValue = SD.FdGUID;
            if (includeTableName) { returnValue = SD.TableOrViewName + "." + returnValue; }
            return returnValue;
        }

        public string FnCrossPathSequence(bool includeTableName = false)
        {
            string returnValue = SD.FdCrossPathSequence;
            if (includeTableName) { returnValue = SD.TableOrViewName + "." + returnValue; }
            return returnValue;
        }

        public string FnCrossNetworkDevicePortGUID(bool includeTableName = false)
        {
            string returnValue = SD.FdCrossNetworkDevicePortGUID;
            if (includeTableName) { returnValue = SD.TableOrViewName + "." + returnValue; }
            return returnValue;
        }

        public string FnConnectionPathGUID(bool includeTableName = false)
        {
            string returnValue = SD.FdConnectionPathGUID;
            if (includeTableName) { returnValue = SD.TableOrViewName + "." + returnValue; }
            return returnValue;
        }
    }

    /// <summary>
    /// Here the NPoco key uses the SchemaDef.FdGUID constant instead of a literal. ExplicitColumns
    /// limits NPoco to the properties marked with its Column attribute.
    /// </summary>
    [Serializable()]
    [Unique.Utilities.DTO.Reflection.TableOrViewAttribute(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [PrimaryKey(SchemaDef.FdGUID)]
    [ExplicitColumns()]

    public class DTOBasic : IDTOBase
        , GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey()]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
        [Column(SchemaDef.FdGUID)]
        public Guid GUID
        {
            get;
            set;
        }

        /// <summary>
        /// Non-nullable int, so a row created without setting it holds 0.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCrossPathSequence)]
        [Column(SchemaDef.FdCrossPathSequence)]
        public int CrossPathSequence
        {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCrossNetworkDevicePortGUID)]
        [Column(SchemaDef.FdCrossNetworkDevicePortGUID)]
        public Guid CrossNetworkDevicePortGUID
        {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdConnectionPathGUID)]
        [Column(SchemaDef.FdConnectionPathGUID)]
        public Guid ConnectionPathGUID
        {
            get;
            set;
        }



        /// <summary>
        /// This method will copy all the member values by value to a new DTO.
        /// NOTE: This method assumes that all value are value type, without any internal referencing.
        /// </summary>
        /// <returns></returns>
        public DTOBasic Copy()
        {
            // Shallow clone; all four properties are value types, so the copy shares nothing with
            // the original.
            DTOBasic returnValue = (DTOBasic)this.MemberwiseClone();
            return returnValue;
        }
    }

    public class Compare
    {
        /// <summary>
        /// Stops at the first differing field. With only value-type properties, two rows match
        /// exactly when their key, their sequence and both references are equal. A null argument
        /// throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) { return false; }
            if (first.CrossPathSequence != second.CrossPathSequence) { return false; }
            if (first.CrossNetworkDevicePortGUID != second.CrossNetworkDevicePortGUID) { return false; }
            if (first.ConnectionPathGUID != second.ConnectionPathGUID) { return false; }
            return true;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Returns a fresh helper per call.
        /// </summary>
        static public InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            InstanceTableQuery<DTOBasic, SchemaName> e = new InstanceTableQuery<DTOBasic, SchemaName>();
            return e;
        }
    }
}
