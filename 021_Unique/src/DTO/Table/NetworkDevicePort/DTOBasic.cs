/*
 * Describes the NetworkDevicePort table in three ways and adds copy, compare and query helpers.
 * SchemaDef exposes column names as compile-time constants, SchemaName returns the same names from
 * instance methods with optional table qualification, and DTOBasic binds each column to a property
 * through paired Reflection and NPoco attributes. Compare.IsMatch checks two port objects field by
 * field, and Query.GetHelper builds an InstanceTableQuery typed on DTOBasic and SchemaName. Each
 * column name string is repeated in SchemaDef, SchemaName and both attributes, so a rename must
 * touch every copy.
 */
using System;
using Unique.DTO;
using Unique.Utilities;
using Unique.CoreBase;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using System.Linq.Expressions;
using System.Runtime.CompilerServices;

namespace Unique.DTO.Table.NetworkDevicePort
{
    /// <summary>
    /// Because these are const, their values are copied into calling code at compile time. A change
    /// here reaches callers in other assemblies only after those are recompiled.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "NetworkDevicePort";

        public const string FdGUID = "GUID";
        public const string FdNetworkDeviceGUID = "NetworkDeviceGUID";
        public const string FdPortTypeGUID = "PortTypeGUID";
        public const string FdDevicePortMode = "Device_Port_Mode";
        public const string FdDevicePortNumber = "Device_Port_Number";
        public const string FdDevicePortName = "Device_Port_Name";
        public const string FdDevicePortIsWorking = "Device_Port_Is_Working";
        public const string FdDevicePortIsReserved = "Device_Port_Is_Reserved";
        public const string FdDevicePortDescription = "Device_Port_Description";
    }

    /// <summary>
    /// SchemaName keeps no state. It is the second type argument of InstanceTableQuery in
    /// GetHelper.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName() { return ("NetworkDevicePort"); }

        /// <summary>
        /// Returns the bare column name, or "NetworkDevicePort.GUID" when includeTableName is true.
        /// The qualified form separates this column from a same-named column in another table of a
        /// joined query.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string fieldName = "GUID";
            if (includeTableName)
                fieldName = "NetworkDevicePort.GUID";
            return fieldName;
        }
        public string FnNetworkDeviceGUID(bool includeTableName = false)
        {
            string fieldName = "NetworkDeviceGUID";
            if (includeTableName)
                fieldName = "NetworkDevicePort.NetworkDeviceGUID";
            return fieldName;
        }
        public string FnPortTypeGUID(bool includeTableName = false)
        {
            string fieldName = "PortTypeGUID";
            if (includeTableName)
                fieldName = "NetworkDevicePort.PortTypeGUID";
            return fieldName;
        }
        public string FnDevicePortMode(bool includeTableName = false)
        {
            string fieldName = "Device_Port_Mode";
            if (includeTableName)
                fieldName = "NetworkDevicePort.Device_Port_Mode";
            return fieldName;
        }
        /// <summary>
        /// For example, FnDevicePortNumber(true) returns "NetworkDevicePort.Device_Port_Number".
        /// The qualified string is a literal, not built from TableOrViewName(), so renaming the
        /// table means editing each literal.
        /// </summary>
        public string FnDevicePortNumber(bool includeTableName = false)
        {
            string fieldName = "Device_Port_Number";
            if (includeTableName)
                fieldName = "NetworkDevicePort.Device_Port_Number";
            return fieldName;
        }
        public string FnDevicePortName(bool includeTableName = false)
        {
            string fieldName = "Device_Port_Name";
            if (includeTableName)
                fieldName = "NetworkDevicePort.Device_Port_Name";
            return fieldName;
        }
        public string FnDevicePortIsWorking(bool includeTableName = false)
        {
            string fieldName = "Device_Port_Is_Working";
            if (includeTableName)
                fieldName = "NetworkDevicePort.Device_Port_Is_Working";
            return fieldName;
        }
        public string FnDevicePortIsReserved(bool includeTableName = false)
        {
            string fieldName = "Device_Port_Is_Reserved";
            if (includeTableName)
                fieldName = "NetworkDevicePort.Device_Port_Is_Reserved";
            return fieldName;
        }
        public string FnDevicePortDescription(bool includeTableName = false)
        {
            string fieldName = "Device_Port_Description";
            if (includeTableName)
                fieldName = "NetworkDevicePort.Device_Port_Description";
            return fieldName;
        }
    }

    /// <summary>
    /// The key is the single column GUID, named again in the NPoco PrimaryKey attribute. It must
    /// match the Column attributes on the GUID property.
    /// </summary>
    [Serializable()]
    [TableOrView("NetworkDevicePort")]
    [TableName("NetworkDevicePort")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }

        /// <summary>
        /// NetworkDeviceGUID is a required Guid, while PortTypeGUID below accepts null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("NetworkDeviceGUID")]
        [Unique.Lib.NPoco.Column("NetworkDeviceGUID")]
        public System.Guid NetworkDeviceGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("PortTypeGUID")]
        [Unique.Lib.NPoco.Column("PortTypeGUID")]
        public Nullable<System.Guid> PortTypeGUID { get; set; }

        /// <summary>
        /// DevicePortMode is a byte, so stored values must fit 0 to 255, and a new object holds 0
        /// until set.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Device_Port_Mode")]
        [Unique.Lib.NPoco.Column("Device_Port_Mode")]
        public byte DevicePortMode { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Device_Port_Number")]
        [Unique.Lib.NPoco.Column("Device_Port_Number")]
        public int DevicePortNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Device_Port_Name")]
        [Unique.Lib.NPoco.Column("Device_Port_Name")]
        public string DevicePortName { get; set; }

        /// <summary>
        /// Both status flags are non-nullable bools and default to false on a new object.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Device_Port_Is_Working")]
        [Unique.Lib.NPoco.Column("Device_Port_Is_Working")]
        public bool DevicePortIsWorking { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Device_Port_Is_Reserved")]
        [Unique.Lib.NPoco.Column("Device_Port_Is_Reserved")]
        public bool DevicePortIsReserved { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Device_Port_Description")]
        [Unique.Lib.NPoco.Column("Device_Port_Description")]
        public string DevicePortDescription { get; set; }

        /// <summary>
        /// The copy is shallow, but every property is a value type, a nullable value type or a
        /// string, so editing the copy leaves the original unchanged.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }

    public class Compare
    {
        /// <summary>
        /// Checks all nine properties in declaration order and stops at the first difference.
        /// DevicePortName and DevicePortDescription use ordinal, case-sensitive comparison, and a
        /// null argument throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.NetworkDeviceGUID != second.NetworkDeviceGUID) return false;
            if (first.PortTypeGUID != second.PortTypeGUID) return false;
            if (first.DevicePortMode != second.DevicePortMode) return false;
            if (first.DevicePortNumber != second.DevicePortNumber) return false;
            if (first.DevicePortName != second.DevicePortName) return false;
            if (first.DevicePortIsWorking != second.DevicePortIsWorking) return false;
            if (first.DevicePortIsReserved != second.DevicePortIsReserved) return false;
            if (first.DevicePortDescription != second.DevicePortDescription) return false;
            return true;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Returns a new InstanceTableQuery on every call.
        /// </summary>
        public static InstanceTableQuery<DTOBasic,SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
