/*
 * Describes the ConnectivityMainWithPort view three ways: constant column names in SchemaDef,
 * optionally qualified names from SchemaName methods, and DTOBasic, a row type whose properties
 * carry the same names in two Column attributes. Query derives from CommonQuery<DTOBasic> and adds
 * no members, so all of its behaviour comes from that base for this row type. Every column name
 * appears as a literal in SchemaDef, in a SchemaName method and twice in DTOBasic. Changing one
 * column therefore means editing four strings that nothing checks against each other.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.ConnectivityMainWithPort
{
    /// <summary>
    /// Constants usable wherever a compile-time value is required; member names drop underscores,
    /// so FdBuildingName holds "Building_Name".
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Same text as SchemaName.TableOrViewName() and as the TableOrView and TableName
        /// attributes on DTOBasic.
        /// </summary>
        public const string TableOrViewName = "ConnectivityMainWithPort";
        public const string FdGUID = "GUID";
        public const string FdAssignmentGUID = "AssignmentGUID";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdBuildingName = "Building_Name";
        public const string FdBuildingGUID = "BuildingGUID";
        public const string FdNetworkDevicePortGUID = "NetworkDevicePortGUID";
        public const string FdNetworkDeviceIdentifier = "Network_Device_Identifier";
        public const string FdDevicePortNumber = "Device_Port_Number";
        public const string FdFloor = "Floor";
        public const string FdRoom = "Room";
        public const string FdJack = "Jack";
        public const string FdConnectivityMisc1 = "Connectivity_Misc_1";
        public const string FdConnectivityMisc2 = "Connectivity_Misc_2";
        public const string FdConnectivityMisc3 = "Connectivity_Misc_3";
        /// <summary>
        /// Here the column is "Dedicated_Plant" with an underscore, unlike "DedicatedPlant" in
        /// ConnectivityListView.
        /// </summary>
        public const string FdDedicatedPlant = "Dedicated_Plant";
        public const string FdPortGUID = "PortGUID";
        public const string FdPort = "Port";
    }

    /// <summary>
    /// Stateless, so any instance gives identical results; the methods are instance methods, so a
    /// caller must construct one.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "ConnectivityMainWithPort";
        }

        /// <summary>
        /// Returns "GUID" by default, or "ConnectivityMainWithPort.GUID" when includeTableName is
        /// true. This lets joined queries name this view's column unambiguously; every Fn method
        /// below behaves the same way.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            var name = "GUID";
            if (includeTableName)
                name = "ConnectivityMainWithPort." + name;
            return name;
        }
        public string FnAssignmentGUID(bool includeTableName = false)
        {
            var name = "AssignmentGUID";
            if (includeTableName)
                name = "ConnectivityMainWithPort." + name;
            return name;
        }
        public string FnSiteGUID(bool includeTableName = false)
        {
            var name = "SiteGUID";
            if (includeTableName)
                name = "ConnectivityMainWithPort." + name;
            return name;
        }
        public string FnBuildingName(bool includeTableName = false)
        {
            var name = "Building_Name";
            if (includeTableName)
                name = "ConnectivityMainWithPort." + name;
            return name;
        }
        public string FnBuildingGUID(bool includeTableName = false)
        {
            var name = "BuildingGUID";
            if (includeTableName)
                name = "ConnectivityMainWithPort." + name;
            return name;
        }
        public string FnNetworkDevicePortGUID(bool includeTableName = false)
        {
            var name = "NetworkDevicePortGUID";
            if (includeTableName)
                name = "ConnectivityMainWithPort." + name;
            return name;
        }
        public string FnNetworkDeviceIdentifier(bool includeTableName = false)
        {
            var name = "Network_Device_Identifier";
            if (includeTableName)
                name = "ConnectivityMainWithPort." + name;
            return name;
        }
        /// <summary>
        /// Return text keeps the underscores: FnDevicePortNumber(true) is
        /// "ConnectivityMainWithPort.Device_Port_Number".
        /// </summary>
        public string FnDevicePortNumber(bool includeTableName = false)
        {
            var name = "Device_Port_Number";
            if (includeTableName)
                name = "ConnectivityMainWithPort." + name;
            return name;
        }
        public string FnFloor(bool includeTableName = false)
        {
            var name = "Floor";
            if (includeTableName)
                name = "ConnectivityMainWithPort." + name;
            return name;
        }
        public string FnRoom(bool includeTableName = false)
        {
            var name = "Room";
            if (includeTableName)
                name = "ConnectivityMainWithPort." + name;
            return name;
        }
        public string FnJack(bool includeTableName = false)
        {
            var name = "Jack";
            if (includeTableName)
                name = "ConnectivityMainWithPort." + name;
            return name;
        }
        public string FnConnectivityMisc1(bool includeTableName = false)
        {
            var name = "Connectivity_Misc_1";
            if (includeTableName)
                name = "ConnectivityMainWithPort." + name;
            return name;
        }
        public string FnConnectivityMisc2(bool includeTableName = false)
        {
            var name = "Connectivity_Misc_2";
            if (includeTableName)
                name = "ConnectivityMainWithPort." + name;
            return name;
        }
        public string FnConnectivityMisc3(bool includeTableName = false)
        {
            var name = "Connectivity_Misc_3";
            if (includeTableName)
                name = "ConnectivityMainWithPort." + name;
            return name;
        }
        public string FnDedicatedPlant(bool includeTableName = false)
        {
            var name = "Dedicated_Plant";
            if (includeTableName)
                name = "ConnectivityMainWithPort." + name;
            return name;
        }
        public string FnPortGUID(bool includeTableName = false)
        {
            var name = "PortGUID";
            if (includeTableName)
                name = "ConnectivityMainWithPort." + name;
            return name;
        }
        /// <summary>
        /// Last column method; "Port" is the text column, while FnPortGUID returns the separate
        /// "PortGUID" column.
        /// </summary>
        public string FnPort(bool includeTableName = false)
        {
            var name = "Port";
            if (includeTableName)
                name = "ConnectivityMainWithPort." + name;
            return name;
        }
    }

    /// <summary>
    /// One row of the view. Both namespaces imported above define a Column attribute, so each
    /// property names them in full to avoid an ambiguous reference. Each property carries the same
    /// column text in both attributes. [ExplicitColumns] limits mapping to properties that carry a
    /// Column attribute.
    /// </summary>
    [Serializable]
    [TableOrView("ConnectivityMainWithPort")]
    [TableName("ConnectivityMainWithPort")]
    [ExplicitColumns]

    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// Non-nullable, so a row always carries a GUID value; a missing key would surface as
        /// Guid.Empty or a mapping error rather than null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }
        /// <summary>
        /// Nullable GUIDs such as this one, SiteGUID, NetworkDevicePortGUID and PortGUID can be
        /// absent on a row; test HasValue before using .Value.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("AssignmentGUID")]
        [Unique.Lib.NPoco.Column("AssignmentGUID")]
        public System.Guid? AssignmentGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
        [Unique.Lib.NPoco.Column("SiteGUID")]
        public System.Guid? SiteGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Building_Name")]
        [Unique.Lib.NPoco.Column("Building_Name")]
        public String BuildingName { get; set; }
        /// <summary>
        /// Unlike SiteGUID, BuildingGUID is not nullable, so every row is expected to carry a
        /// building key.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("BuildingGUID")]
        [Unique.Lib.NPoco.Column("BuildingGUID")]
        public System.Guid BuildingGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("NetworkDevicePortGUID")]
        [Unique.Lib.NPoco.Column("NetworkDevicePortGUID")]
        public System.Guid? NetworkDevicePortGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Network_Device_Identifier")]
        [Unique.Lib.NPoco.Column("Network_Device_Identifier")]
        public String NetworkDeviceIdentifier { get; set; }
        /// <summary>
        /// Stored as int? rather than text, so a row with no device port holds null, not zero.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Device_Port_Number")]
        [Unique.Lib.NPoco.Column("Device_Port_Number")]
        public int? DevicePortNumber { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Floor")]
        [Unique.Lib.NPoco.Column("Floor")]
        public String Floor { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Room")]
        [Unique.Lib.NPoco.Column("Room")]
        public String Room { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Jack")]
        [Unique.Lib.NPoco.Column("Jack")]
        public String Jack { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Connectivity_Misc_1")]
        [Unique.Lib.NPoco.Column("Connectivity_Misc_1")]
        public String ConnectivityMisc1 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Connectivity_Misc_2")]
        [Unique.Lib.NPoco.Column("Connectivity_Misc_2")]
        public String ConnectivityMisc2 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Connectivity_Misc_3")]
        [Unique.Lib.NPoco.Column("Connectivity_Misc_3")]
        public String ConnectivityMisc3 { get; set; }
        /// <summary>
        /// A non-nullable byte: values above 255 cannot be held and a null column has no
        /// representation here.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Dedicated_Plant")]
        [Unique.Lib.NPoco.Column("Dedicated_Plant")]
        public byte DedicatedPlant { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("PortGUID")]
        [Unique.Lib.NPoco.Column("PortGUID")]
        public System.Guid? PortGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Port")]
        [Unique.Lib.NPoco.Column("Port")]
        public String Port { get; set; }

        /// <summary>
        /// MemberwiseClone makes a shallow copy. Every property is a value type, a nullable value
        /// type or an immutable string, so setting a property on the copy never changes the
        /// original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    /// <summary>
    /// Empty subclass that fixes the CommonQuery type argument to this namespace's DTOBasic.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
    }
}
