/*
 * Maps the CrossNetworkDevicePort table to a typed record for the NPoco data layer and the
 * project's own reflection-based attributes. SchemaDef holds the raw table and column names as
 * constants. SchemaName exposes the same names through instance methods, optionally prefixed with
 * the table name, and is the type InstanceTableQuery is parameterised with. DTOBasic carries one
 * row, with each property tied to its column through both attribute sets, and Copy gives a shallow
 * clone. Compare.IsMatch checks two rows field by field, and Query.GetHelper builds a query helper
 * pairing DTOBasic with SchemaName.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using System;
using SD = Unique.DTO.Table.CrossNetworkDevicePort.SchemaDef;

namespace Unique.DTO.Table.CrossNetworkDevicePort
{
    /// <summary>
    /// The DTOBasic attributes below reference these constants, so renaming a column here changes
    /// both mappings at once.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "CrossNetworkDevicePort";
        public const string FdGUID = "GUID";
        public const string FdCrossConnectGUID = "CrossConnectGUID";
        public const string FdJackPortNumber = "Jack_Port_Number";
        public const string FdJackAdapterTypeGUID = "JackAdapterTypeGUID";
        public const string FdJackAdapterSerialNumber = "Jack_Adapter_Serial_Number";
        public const string FdNetworkDevicePortGUID = "NetworkDevicePortGUID";
        public const string FdAccessAdapterTypeGUID = "AccessAdapterTypeGUID";
        public const string FdAccessAdapterSerialNumber = "Access_Adapter_Serial_Number";
        public const string FdNetworkDeviceConnectionNote = "Network_Device_Connection_Note";
    }

    /// <summary>
    /// Instance methods let this class serve as the SchemaName type argument of InstanceTableQuery
    /// in Query.GetHelper. Each Fn method returns the bare column name by default. With
    /// includeTableName true it prepends the table name and a dot, e.g. FnJackPortNumber(true)
    /// gives "CrossNetworkDevicePort.Jack_Port_Number". No brackets or quotes are added around
    /// either part.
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
            // The prefix tells apart columns that other tables here also have, such as GUID or
            // CrossConnectGUID, when they appear in one statement.
            if (includeTableName) { returnValue = SD.TableOrViewName + "." + returnValue; }
            return returnValue;
        }

        public string FnCrossConnectGUID(bool includeTableName = false)
        {
            string returnValue = SD.FdCrossConnectGUID;
            if (includeTableName) { returnValue = SD.TableOrViewName + "." + returnValue; }
            return returnValue;
        }

        public string FnJackPortNumber(bool includeTableName = false)
        {
            string returnValue = SD.FdJackPortNumber;
            if (includeTableName) { returnValue = SD.TableOrViewName + "." + returnValue; }
            return returnValue;
        }

        public string FnJackAdapterTypeGUID(bool includeTableName = false)
        {
            string returnValue = SD.FdJackAdapterTypeGUID;
            if (includeTableName) { returnValue = SD.TableOrViewName + "." + returnValue; }
            return returnValue;
        }

        public string FnJackAdapterSerialNumber(bool includeTableName = false)
        {
            string returnValue = SD.FdJackAdapterSerialNumber;
            if (includeTableName) { returnValue = SD.TableOrViewName + "." + returnValue; }
            return returnValue;
        }

        public string FnNetworkDevicePortGUID(bool includeTableName = false)
        {
            string returnValue = SD.FdNetworkDevicePortGUID;
            if (includeTableName) { returnValue = SD.TableOrViewName + "." + returnValue; }
            return returnValue;
        }

        public string FnAccessAdapterTypeGUID(bool includeTableName = false)
        {
            string returnValue = SD.FdAccessAdapterTypeGUID;
            if (includeTableName) { returnValue = SD.TableOrViewName + "." + returnValue; }
            return returnValue;
        }

        public string FnAccessAdapterSerialNumber(bool includeTableName = false)
        {
            string returnValue = SD.FdAccessAdapterSerialNumber;
            if (includeTableName) { returnValue = SD.TableOrViewName + "." + returnValue; }
            return returnValue;
        }

        public string FnNetworkDeviceConnectionNote(bool includeTableName = false)
        {
            string returnValue = SD.FdNetworkDeviceConnectionNote;
            if (includeTableName) { returnValue = SD.TableOrViewName + "." + returnValue; }
            return returnValue;
        }
    }

    /// <summary>
    /// Two attribute sets describe the same mapping: the Unique.Utilities.DTO.Reflection ones for
    /// the project's tooling, and NPoco's TableName, PrimaryKey, Column and ExplicitColumns for the
    /// ORM. ExplicitColumns makes NPoco map only properties carrying its Column attribute, so a new
    /// property needs [Column] to be read or written. The NPoco key is given as the literal "GUID",
    /// which names the same column as SchemaDef.FdGUID.
    /// </summary>
    [Serializable()]
    [Unique.Utilities.DTO.Reflection.TableOrViewAttribute(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [PrimaryKey("GUID")]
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

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCrossConnectGUID)]
        [Column(SchemaDef.FdCrossConnectGUID)]
        public Guid CrossConnectGUID
        {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdJackPortNumber)]
        [Column(SchemaDef.FdJackPortNumber)]
        public int JackPortNumber
        {
            get;
            set;
        }

        /// <summary>
        /// Nullable, so a NULL in the column reads back as null rather than Guid.Empty;
        /// AccessAdapterTypeGUID below works the same way.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdJackAdapterTypeGUID)]
        [Column(SchemaDef.FdJackAdapterTypeGUID)]
        public Guid? JackAdapterTypeGUID
        {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdJackAdapterSerialNumber)]
        [Column(SchemaDef.FdJackAdapterSerialNumber)]
        public string JackAdapterSerialNumber
        {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdNetworkDevicePortGUID)]
        [Column(SchemaDef.FdNetworkDevicePortGUID)]
        public Guid NetworkDevicePortGUID
        {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdAccessAdapterTypeGUID)]
        [Column(SchemaDef.FdAccessAdapterTypeGUID)]
        public Guid? AccessAdapterTypeGUID
        {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdAccessAdapterSerialNumber)]
        [Column(SchemaDef.FdAccessAdapterSerialNumber)]
        public string AccessAdapterSerialNumber
        {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdNetworkDeviceConnectionNote)]
        [Column(SchemaDef.FdNetworkDeviceConnectionNote)]
        public string NetworkDeviceConnectionNote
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
            // MemberwiseClone copies each field: the Guid, int and Guid? values are duplicated,
            // while the three string properties end up referencing the same string objects as the
            // original.
            DTOBasic returnValue = (DTOBasic)this.MemberwiseClone();
            return returnValue;
        }
    }

    public class Compare
    {
        /// <summary>
        /// Returns false at the first differing field and true only when all nine properties are
        /// equal. Guid? values match when both are null or both hold the same Guid. Strings compare
        /// by content with ordinal, case-sensitive equality, so "A1" and "a1" differ, and null
        /// differs from "". A null argument throws NullReferenceException on the first property
        /// access.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) { return false; }
            if (first.CrossConnectGUID != second.CrossConnectGUID) { return false; }
            if (first.JackPortNumber != second.JackPortNumber) { return false; }
            if (first.JackAdapterTypeGUID != second.JackAdapterTypeGUID) { return false; }
            if (first.JackAdapterSerialNumber != second.JackAdapterSerialNumber) { return false; }
            if (first.NetworkDevicePortGUID != second.NetworkDevicePortGUID) { return false; }
            if (first.AccessAdapterTypeGUID != second.AccessAdapterTypeGUID) { return false; }
            if (first.AccessAdapterSerialNumber != second.AccessAdapterSerialNumber) { return false; }
            if (first.NetworkDeviceConnectionNote != second.NetworkDeviceConnectionNote) { return false; }
            return true;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Builds a new helper on each call, typed with this table's DTOBasic and SchemaName, so
        /// callers do not share one instance.
        /// </summary>
        static public InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            InstanceTableQuery<DTOBasic, SchemaName> e = new InstanceTableQuery<DTOBasic, SchemaName>();
            return e;
        }
    }
}
