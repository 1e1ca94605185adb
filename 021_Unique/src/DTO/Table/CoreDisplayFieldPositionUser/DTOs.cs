/*
 * Maps seven database tables to row classes that both NPoco and the Reflect helper can read, each
 * table in its own namespace. Where a namespace has them, SchemaDef holds the table and column
 * names as constants and SchemaName hands them out, optionally prefixed with the table name.
 * Compare checks two rows value by value, and Query's GetHelper returns a table query bound to the
 * row class and a SchemaName type. The classes hold no state beyond the row values, so no call
 * order is needed.
 */
using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Reflect = Unique.Utilities.DTO.Reflection;
using DAODataCommand = Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.CoreDisplayFieldPositionUser
{
    /// <summary>
    /// Row of CoreDisplayFieldPositionUser, described twice: the Reflect attributes and the NPoco
    /// attributes each name the table and columns, and each mapper reads only its own set, so a
    /// rename must change both or the two paths will address different columns.
    /// </summary>
    [Serializable()]
    [Reflect.TableOrView("CoreDisplayFieldPositionUser")]
    [TableName("CoreDisplayFieldPositionUser"), PrimaryKey("DisplayGUID,Standard_Field_Name,UserGUID"), ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// Carried as a column and required by GUIDField, but not part of the key, so NPoco does
        /// not use it to locate the row.
        /// </summary>
        [Reflect.Column("GUID"), Column("GUID")]
        public Guid GUID { get; set; }
        [Reflect.PrimaryKey]
        [Reflect.Column("UserGUID"), Column("UserGUID")]
        public Guid UserGUID { get; set; }
        [Reflect.PrimaryKey]
        [Reflect.Column("DisplayGUID"), Column("DisplayGUID")]
        public Guid DisplayGUID { get; set; }
        /// <summary>
        /// A string is part of the key here, so a null or changed field name changes which row the
        /// DTO identifies.
        /// </summary>
        [Reflect.PrimaryKey]
        [Reflect.Column("Standard_Field_Name"), Column("Standard_Field_Name")]
        public string StandardFieldName { get; set; }
        [Reflect.Column("Display_Position"), Column("Display_Position")]
        public int DisplayPosition { get; set; }
        /// <summary>
        /// MemberwiseClone makes a shallow copy; every property here is a value type or an
        /// immutable string, so changing the copy never changes the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }
    public class Compare
    {
        /// <summary>
        /// Returns true only when all five values are equal, GUID included even though it is
        /// outside the key, and stops at the first difference. Neither argument may be null:
        /// reading first.GUID or second.GUID on a null reference throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.UserGUID != second.UserGUID) return false;
            if (first.DisplayGUID != second.DisplayGUID) return false;
            // String != is ordinal and case-sensitive, so "Name" and "name" differ, while two null
            // names count as equal.
            if (first.StandardFieldName != second.StandardFieldName) return false;
            if (first.DisplayPosition != second.DisplayPosition) return false;
            return true;
        }

    }
    /// <summary>
    /// Adds nothing to CommonTableQuery&lt;DTOBasic&gt; except GetHelper.
    /// </summary>
    public class Query : DAODataCommand.CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Builds a new InstanceTableQuery on each call rather than sharing one, pairing this row
        /// class with SchemaName as the source of table and column names.
        /// </summary>
        public static DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }

    }
}

namespace Unique.DTO.Table.ControlNumbersAssigned
{
    /// <summary>
    /// These strings must match the Column attributes on DTOBasic below by hand, because SchemaName
    /// builds names from these constants and never reads the attributes.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "ControlNumbersAssigned";
        public const string FdGUID = "GUID";
        public const string FdTTMainGUID = "TTMainGUID";
        public const string FdControlNumberGuid = "Control_Number_Guid";
        public const string FdTCOGuid = "TCOGuid";
        public const string FdOrgGUID = "OrgGUID";
    }
    /// <summary>
    /// Holds no fields, so any instance gives the same names; each Fn method returns one SchemaDef
    /// column name.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }
        /// <summary>
        /// With includeTableName false the bare name "GUID" comes back; with true it is
        /// "ControlNumbersAssigned.GUID". The bare form is ambiguous in a query that joins another
        /// table with a GUID column.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string name = SchemaDef.FdGUID;
            // Only a dot is inserted: no brackets or quotes are added, so the result is used as
            // written.
            if (includeTableName)
            {
                name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        public string FnTTMainGUID(bool includeTableName = false)
        {
            string name = SchemaDef.FdTTMainGUID;
            if (includeTableName)
            {
                name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        public string FnControlNumberGuid(bool includeTableName = false)
        {
            string name = SchemaDef.FdControlNumberGuid;
            if (includeTableName)
            {
                name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        public string FnTCOGuid(bool includeTableName = false)
        {
            string name = SchemaDef.FdTCOGuid;
            if (includeTableName)
            {
                name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        public string FnOrgGUID(bool includeTableName = false)
        {
            string name = SchemaDef.FdOrgGUID;
            if (includeTableName)
            {
                name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
    }
    /// <summary>
    /// Row of ControlNumbersAssigned, keyed by GUID alone, unlike the composite key above.
    /// </summary>
    [Serializable()]
    [Reflect.TableOrView("ControlNumbersAssigned")]
    [TableName("ControlNumbersAssigned"), PrimaryKey("GUID"), ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Reflect.PrimaryKey]
        [Reflect.Column("GUID"), Column("GUID")]
        public Guid GUID { get; set; }
        [Reflect.Column("TTMainGUID"), Column("TTMainGUID")]
        public Guid TTMainGUID { get; set; }
        [Reflect.Column("Control_Number_Guid"), Column("Control_Number_Guid")]
        public Guid ControlNumberGuid { get; set; }
        /// <summary>
        /// Guid? lets a database NULL arrive as no value, which stays distinct from Guid.Empty;
        /// OrgGUID below works the same way.
        /// </summary>
        [Reflect.Column("TCOGuid"), Column("TCOGuid")]
        public Guid? TCOGuid { get; set; }
        [Reflect.Column("OrgGUID"), Column("OrgGUID")]
        public Guid? OrgGUID { get; set; }
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.TTMainGUID != second.TTMainGUID) return false;
            if (first.ControlNumberGuid != second.ControlNumberGuid) return false;
            // The lifted != on Guid? treats two nulls as equal and a null against any value,
            // Guid.Empty included, as different.
            if (first.TCOGuid != second.TCOGuid) return false;
            if (first.OrgGUID != second.OrgGUID) return false;
            return true;
        }

    }
    /// <summary>
    /// GetHelper returns a fresh InstanceTableQuery per call, bound to this namespace's DTOBasic
    /// and SchemaName.
    /// </summary>
    public class Query : DAODataCommand.CommonTableQuery<DTOBasic>
    {
        public static DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }

    }
}

namespace Unique.DTO.Table.ControlNumberBillingAssoc
{
    /// <summary>
    /// The column here is spelled "TCOGUID", while ControlNumbersAssigned uses "TCOGuid"; each
    /// constant must match its own table's Column attribute, so the two cannot be swapped.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "ControlNumberBillingAssoc";
        public const string FdGUID = "GUID";
        public const string FdTCOGUID = "TCOGUID";
        public const string FdOrgGUID = "OrgGUID";
        public const string FdBACGUID = "BACGUID";
    }
    /// <summary>
    /// Same pattern as the SchemaName above: FnBACGUID(true) gives
    /// "ControlNumberBillingAssoc.BACGUID", FnBACGUID() gives "BACGUID".
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }
        public string FnGUID(bool includeTableName = false)
        {
            string name = SchemaDef.FdGUID;
            if (includeTableName)
            {
                name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        public string FnTCOGUID(bool includeTableName = false)
        {
            string name = SchemaDef.FdTCOGUID;
            if (includeTableName)
            {
                name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        public string FnOrgGUID(bool includeTableName = false)
        {
            string name = SchemaDef.FdOrgGUID;
            if (includeTableName)
            {
                name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        public string FnBACGUID(bool includeTableName = false)
        {
            string name = SchemaDef.FdBACGUID;
            if (includeTableName)
            {
                name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
    }
    /// <summary>
    /// Keyed by GUID. TCOGUID is nullable here, but OrgGUID and BACGUID are plain Guid, the reverse
    /// of ControlNumbersAssigned, where OrgGUID is nullable.
    /// </summary>
    [Serializable()]
    [Reflect.TableOrView("ControlNumberBillingAssoc")]
    [TableName("ControlNumberBillingAssoc"), PrimaryKey("GUID"), ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Reflect.PrimaryKey]
        [Reflect.Column("GUID"), Column("GUID")]
        public Guid GUID { get; set; }
        [Reflect.Column("TCOGUID"), Column("TCOGUID")]
        public Guid? TCOGUID { get; set; }
        [Reflect.Column("OrgGUID"), Column("OrgGUID")]
        public Guid OrgGUID { get; set; }
        [Reflect.Column("BACGUID"), Column("BACGUID")]
        public Guid BACGUID { get; set; }
        /// <summary>
        /// Shallow copy; all four properties are value types, so the clone is fully independent.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }
    public class Compare
    {
        /// <summary>
        /// Compares all four values in declaration order and returns false at the first mismatch; a
        /// null argument throws NullReferenceException on the first read.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            // Guid? comparison: null matches only null.
            if (first.TCOGUID != second.TCOGUID) return false;
            if (first.OrgGUID != second.OrgGUID) return false;
            if (first.BACGUID != second.BACGUID) return false;
            return true;
        }

    }
    /// <summary>
    /// Bound to this namespace's DTOBasic and SchemaName; a new helper is built on each call.
    /// </summary>
    public class Query : DAODataCommand.CommonTableQuery<DTOBasic>
    {
        public static DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }

    }
}

namespace Unique.DTO.Table.ControlNumberAutomaticCreationLog
{
    /// <summary>
    /// Column names for ControlNumberAutomaticCreationLog. Two of them contain underscores
    /// ("Process_Start_Date", "Total_Created", "Total_Expired") that the C# property names drop, so
    /// the constants, not the property names, are the database names.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "ControlNumberAutomaticCreationLog";
        public const string FdGUID = "GUID";
        public const string FdProcessStartDate = "Process_Start_Date";
        public const string FdTotalCreated = "Total_Created";
        public const string FdTotalExpired = "Total_Expired";
    }
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }
        public string FnGUID(bool includeTableName = false)
        {
            string name = SchemaDef.FdGUID;
            if (includeTableName)
            {
                name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        /// <summary>
        /// FnProcessStartDate(true) gives "ControlNumberAutomaticCreationLog.Process_Start_Date".
        /// </summary>
        public string FnProcessStartDate(bool includeTableName = false)
        {
            string name = SchemaDef.FdProcessStartDate;
            if (includeTableName)
            {
                name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        public string FnTotalCreated(bool includeTableName = false)
        {
            string name = SchemaDef.FdTotalCreated;
            if (includeTableName)
            {
                name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        public string FnTotalExpired(bool includeTableName = false)
        {
            string name = SchemaDef.FdTotalExpired;
            if (includeTableName)
            {
                name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
    }
    /// <summary>
    /// The key is Process_Start_Date rather than GUID, so NPoco updates and deletes by start date,
    /// and two rows with the same start date share one key.
    /// </summary>
    [Serializable()]
    [Reflect.TableOrView("ControlNumberAutomaticCreationLog")]
    [TableName("ControlNumberAutomaticCreationLog"), PrimaryKey("Process_Start_Date"), ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// Not marked as a key in either attribute set, even though GUIDField is implemented.
        /// </summary>
        [Reflect.Column("GUID"), Column("GUID")]
        public Guid GUID { get; set; }
        [Reflect.PrimaryKey]
        [Reflect.Column("Process_Start_Date"), Column("Process_Start_Date")]
        public DateTime ProcessStartDate { get; set; }
        [Reflect.Column("Total_Created"), Column("Total_Created")]
        public int TotalCreated { get; set; }
        [Reflect.Column("Total_Expired"), Column("Total_Expired")]
        public int TotalExpired { get; set; }
        /// <summary>
        /// Shallow copy of value-type properties only, so the clone is independent.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }
    public class Compare
    {
        /// <summary>
        /// Checks GUID, start date and both totals; a null argument throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.ProcessStartDate != second.ProcessStartDate) return false;
            if (first.TotalCreated != second.TotalCreated) return false;
            if (first.TotalExpired != second.TotalExpired) return false;
            return true;
        }

    }
    /// <summary>
    /// Fresh InstanceTableQuery per call, paired with this namespace's SchemaName.
    /// </summary>
    public class Query : DAODataCommand.CommonTableQuery<DTOBasic>
    {
        public static DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }

    }
}

namespace Unique.DTO.Table.ConnectionType
{
    /// <summary>
    /// Column names for ConnectionType; "Connection_Type" and "Multiple_Channel" differ from their
    /// property names, and only these constants reach SchemaName.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "ConnectionType";
        public const string FdGUID = "GUID";
        public const string FdConnectionType = "Connection_Type";
        public const string FdMultipleChannel = "Multiple_Channel";
        public const string FdNetworkDevicePortTypeGUID = "NetworkDevicePortTypeGUID";
    }
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }
        public string FnGUID(bool includeTableName = false)
        {
            string name = SchemaDef.FdGUID;
            if (includeTableName)
            {
                name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        public string FnConnectionType(bool includeTableName = false)
        {
            string name = SchemaDef.FdConnectionType;
            if (includeTableName)
            {
                name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        public string FnMultipleChannel(bool includeTableName = false)
        {
            string name = SchemaDef.FdMultipleChannel;
            if (includeTableName)
            {
                name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        public string FnNetworkDevicePortTypeGUID(bool includeTableName = false)
        {
            string name = SchemaDef.FdNetworkDevicePortTypeGUID;
            if (includeTableName)
            {
                name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
    }
    /// <summary>
    /// The key is the Connection_Type string, not GUID, so a row is located by its text value, and
    /// changing that text changes which row an update or delete addresses.
    /// </summary>
    [Serializable()]
    [Reflect.TableOrView("ConnectionType")]
    [TableName("ConnectionType"), PrimaryKey("Connection_Type"), ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Reflect.Column("GUID"), Column("GUID")]
        public Guid GUID { get; set; }
        [Reflect.PrimaryKey]
        [Reflect.Column("Connection_Type"), Column("Connection_Type")]
        public string ConnectionType { get; set; }
        /// <summary>
        /// A non-nullable bool, so the mapped column must always yield true or false.
        /// </summary>
        [Reflect.Column("Multiple_Channel"), Column("Multiple_Channel")]
        public bool MultipleChannel { get; set; }
        /// <summary>
        /// Nullable, so a row with no port type reads back as null instead of Guid.Empty.
        /// </summary>
        [Reflect.Column("NetworkDevicePortTypeGUID"), Column("NetworkDevicePortTypeGUID")]
        public Guid? NetworkDevicePortTypeGUID { get; set; }
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            // Ordinal, case-sensitive string comparison, so two connection types that differ only
            // in case are not a match.
            if (first.ConnectionType != second.ConnectionType) return false;
            if (first.MultipleChannel != second.MultipleChannel) return false;
            if (first.NetworkDevicePortTypeGUID != second.NetworkDevicePortTypeGUID) return false;
            return true;
        }

    }
    /// <summary>
    /// New InstanceTableQuery on each call, bound to this DTOBasic and SchemaName.
    /// </summary>
    public class Query : DAODataCommand.CommonTableQuery<DTOBasic>
    {
        public static DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }

    }
}

namespace Unique.DTO.Table.ConnectionPath
{
    /// <summary>
    /// Ten column names for ConnectionPath, one per DTOBasic property below, kept in step by hand.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "ConnectionPath";
        public const string FdGUID = "GUID";
        public const string FdConnectionGroupGUID = "ConnectionGroupGUID";
        public const string FdPathNumber = "Path_Number";
        public const string FdPathInformation = "Path_Information";
        public const string FdReserved = "Reserved";
        public const string FdWorking = "Working";
        public const string FdProtected = "Protected";
        public const string FdLoaded = "Loaded";
        public const string FdPathMisc1 = "Path_Misc_1";
        public const string FdPathMisc2 = "Path_Misc_2";
    }
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }
        public string FnGUID(bool includeTableName = false)
        {
            string name = SchemaDef.FdGUID;
            if (includeTableName)
            {
                name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        public string FnConnectionGroupGUID(bool includeTableName = false)
        {
            string name = SchemaDef.FdConnectionGroupGUID;
            if (includeTableName)
            {
                name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        public string FnPathNumber(bool includeTableName = false)
        {
            string name = SchemaDef.FdPathNumber;
            if (includeTableName)
            {
                name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        public string FnPathInformation(bool includeTableName = false)
        {
            string name = SchemaDef.FdPathInformation;
            if (includeTableName)
            {
                name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        public string FnReserved(bool includeTableName = false)
        {
            string name = SchemaDef.FdReserved;
            if (includeTableName)
            {
                name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        public string FnWorking(bool includeTableName = false)
        {
            string name = SchemaDef.FdWorking;
            if (includeTableName)
            {
                name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        public string FnProtected(bool includeTableName = false)
        {
            string name = SchemaDef.FdProtected;
            if (includeTableName)
            {
                name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        public string FnLoaded(bool includeTableName = false)
        {
            string name = SchemaDef.FdLoaded;
            if (includeTableName)
            {
                name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        /// <summary>
        /// FnPathMisc1(true) gives "ConnectionPath.Path_Misc_1"; the underscore before the digit
        /// comes from the constant.
        /// </summary>
        public string FnPathMisc1(bool includeTableName = false)
        {
            string name = SchemaDef.FdPathMisc1;
            if (includeTableName)
            {
                name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        public string FnPathMisc2(bool includeTableName = false)
        {
            string name = SchemaDef.FdPathMisc2;
            if (includeTableName)
            {
                name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
    }
    /// <summary>
    /// The key is composite over ConnectionGroupGUID and Path_Number, so NPoco finds a row by group
    /// and path number together, and GUID plays no part in locating it.
    /// </summary>
    [Serializable()]
    [Reflect.TableOrView("ConnectionPath")]
    [TableName("ConnectionPath"), PrimaryKey("ConnectionGroupGUID,Path_Number"), ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Reflect.Column("GUID"), Column("GUID")]
        public Guid GUID { get; set; }
        [Reflect.PrimaryKey]
        [Reflect.Column("ConnectionGroupGUID"), Column("ConnectionGroupGUID")]
        public Guid ConnectionGroupGUID { get; set; }
        [Reflect.PrimaryKey]
        [Reflect.Column("Path_Number"), Column("Path_Number")]
        public int PathNumber { get; set; }
        /// <summary>
        /// A string reference, so it may be null; IsMatch treats two nulls as equal, and PathMisc1
        /// and PathMisc2 behave the same way.
        /// </summary>
        [Reflect.Column("Path_Information"), Column("Path_Information")]
        public string PathInformation { get; set; }
        /// <summary>
        /// The four flags below are plain bool, so each mapped column must yield a value for every
        /// row.
        /// </summary>
        [Reflect.Column("Reserved"), Column("Reserved")]
        public bool Reserved { get; set; }
        [Reflect.Column("Working"), Column("Working")]
        public bool Working { get; set; }
        [Reflect.Column("Protected"), Column("Protected")]
        public bool Protected { get; set; }
        [Reflect.Column("Loaded"), Column("Loaded")]
        public bool Loaded { get; set; }
        [Reflect.Column("Path_Misc_1"), Column("Path_Misc_1")]
        public string PathMisc1 { get; set; }
        [Reflect.Column("Path_Misc_2"), Column("Path_Misc_2")]
        public string PathMisc2 { get; set; }
        /// <summary>
        /// Shallow copy; the three strings are immutable and the rest are value types, so edits to
        /// the clone never reach the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }
    public class Compare
    {
        /// <summary>
        /// Requires all ten values to be equal, checked in declaration order; on a long row the
        /// first differing field ends the check early. A null argument throws
        /// NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.ConnectionGroupGUID != second.ConnectionGroupGUID) return false;
            if (first.PathNumber != second.PathNumber) return false;
            if (first.PathInformation != second.PathInformation) return false;
            if (first.Reserved != second.Reserved) return false;
            if (first.Working != second.Working) return false;
            if (first.Protected != second.Protected) return false;
            if (first.Loaded != second.Loaded) return false;
            if (first.PathMisc1 != second.PathMisc1) return false;
            if (first.PathMisc2 != second.PathMisc2) return false;
            return true;
        }

    }
    /// <summary>
    /// Returns a new InstanceTableQuery per call, bound to this namespace's DTOBasic and
    /// SchemaName.
    /// </summary>
    public class Query : DAODataCommand.CommonTableQuery<DTOBasic>
    {
        public static DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }

    }
}

namespace Unique.DTO.Table.ConnectionMultiple
{
    /// <summary>
    /// Eight column names for ConnectionMultiple. "Row_Number", "Block_Number" and "Pin_Number"
    /// keep their underscores here, while the property names do not.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "ConnectionMultiple";
        public const string FdGUID = "GUID";
        public const string FdConnectionPathGUID = "ConnectionPathGUID";
        public const string FdTerminalGUID = "TerminalGUID";
        public const string FdBindingPost = "Binding_Post";
        public const string FdFrameGUID = "FrameGUID";
        public const string FdRowNumber = "Row_Number";
        public const string FdBlockNumber = "Block_Number";
        public const string FdPinNumber = "Pin_Number";
    }
    /// <summary>
    /// FnTerminalGUID(true) gives "ConnectionMultiple.TerminalGUID"; without the argument only
    /// "TerminalGUID" is returned.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }
        public string FnGUID(bool includeTableName = false)
        {
            string name = SchemaDef.FdGUID;
            if (includeTableName)
            {
                name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        public string FnConnectionPathGUID(bool includeTableName = false)
        {
            string name = SchemaDef.FdConnectionPathGUID;
            if (includeTableName)
            {
                name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        public string FnTerminalGUID(bool includeTableName = false)
        {
            string name = SchemaDef.FdTerminalGUID;
            if (includeTableName)
            {
                name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        public string FnBindingPost(bool includeTableName = false)
        {
            string name = SchemaDef.FdBindingPost;
            if (includeTableName)
            {
                name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        public string FnFrameGUID(bool includeTableName = false)
        {
            string name = SchemaDef.FdFrameGUID;
            if (includeTableName)
            {
                name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        public string FnRowNumber(bool includeTableName = false)
        {
            string name = SchemaDef.FdRowNumber;
            if (includeTableName)
            {
                name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        public string FnBlockNumber(bool includeTableName = false)
        {
            string name = SchemaDef.FdBlockNumber;
            if (includeTableName)
            {
                name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        public string FnPinNumber(bool includeTableName = false)
        {
            string name = SchemaDef.FdPinNumber;
            if (includeTableName)
            {
                name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
    }
    /// <summary>
    /// Keyed by GUID alone. ConnectionPathGUID and TerminalGUID are plain Guid, so they always hold
    /// a value, while every other column is nullable.
    /// </summary>
    [Serializable()]
    [Reflect.TableOrView("ConnectionMultiple")]
    [TableName("ConnectionMultiple"), PrimaryKey("GUID"), ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Reflect.PrimaryKey]
        [Reflect.Column("GUID"), Column("GUID")]
        public Guid GUID { get; set; }
        [Reflect.Column("ConnectionPathGUID"), Column("ConnectionPathGUID")]
        public Guid ConnectionPathGUID { get; set; }
        [Reflect.Column("TerminalGUID"), Column("TerminalGUID")]
        public Guid TerminalGUID { get; set; }
        /// <summary>
        /// int? lets a missing binding post read back as null, distinct from 0.
        /// </summary>
        [Reflect.Column("Binding_Post"), Column("Binding_Post")]
        public int? BindingPost { get; set; }
        [Reflect.Column("FrameGUID"), Column("FrameGUID")]
        public Guid? FrameGUID { get; set; }
        /// <summary>
        /// short? covers -32768 to 32767; an int outside that range forced in with an explicit cast
        /// wraps silently in an unchecked context. The same range holds for BlockNumber and
        /// PinNumber.
        /// </summary>
        [Reflect.Column("Row_Number"), Column("Row_Number")]
        public short? RowNumber { get; set; }
        [Reflect.Column("Block_Number"), Column("Block_Number")]
        public short? BlockNumber { get; set; }
        [Reflect.Column("Pin_Number"), Column("Pin_Number")]
        public short? PinNumber { get; set; }
        /// <summary>
        /// Shallow copy; every property is a value type or a nullable value type, so the clone is
        /// independent.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }
}
