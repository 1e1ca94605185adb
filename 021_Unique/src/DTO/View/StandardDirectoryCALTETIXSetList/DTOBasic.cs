using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using System;

namespace Unique.DTO.View.StandardDirectoryCALTETIXSetList
{
    /// <summary>
    /// Column names of the StandardDirectoryCALTETIXSetList view, one row per set tied to a standard
    /// directory record. Each value must equal DTOBasic's Column and ColumnAttribute strings.
    /// Because they are const, changes reach other assemblies only after those are rebuilt.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "StandardDirectoryCALTETIXSetList";

        #region Field Constants
        public const string FdGUID = "GUID";
        public const string FdButtonNumber = "Button_Number";
        /// <summary>
        /// By the property's own comment, MAC_Address can hold either a dotted-hex MAC or an IP
        /// address. It is a plain string, so this file enforces neither format.
        /// </summary>
        public const string FdMACAddress = "MAC_Address";
        public const string FdCALTETIXDeviceName = "CALTETIX_Device_Name";
        public const string FdCALTETIXStationName = "CALTETIX_Station_Name";
        public const string FdSetDeviceIdentifier = "Set_Device_Identifier";
        public const string FdSetTypeName = "Set_Type_Name";
        public const string FdSwitchName = "Switch_Name";
        public const string FdStandardDirectoryGUID = "StandardDirectoryGUID";
        #endregion
    }

    /// <summary>
    /// Instance helpers returning bare or qualified names. For example, FnMACAddress(true) gives
    /// "StandardDirectoryCALTETIXSetList.MAC_Address". The view name is repeated in each method, not
    /// taken from TableOrViewName().
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName() { return "StandardDirectoryCALTETIXSetList"; }

        #region Field Functions
        public string FnGUID(bool includeTableName = false) { string retVal = "GUID"; if (includeTableName) { retVal = "StandardDirectoryCALTETIXSetList." + retVal; } return retVal; }
        public string FnButtonNumber(bool includeTableName = false) { string retVal = "Button_Number"; if (includeTableName) { retVal = "StandardDirectoryCALTETIXSetList." + retVal; } return retVal; }
        public string FnMACAddress(bool includeTableName = false) { string retVal = "MAC_Address"; if (includeTableName) { retVal = "StandardDirectoryCALTETIXSetList." + retVal; } return retVal; }
        public string FnCALTETIXDeviceName(bool includeTableName = false) { string retVal = "CALTETIX_Device_Name"; if (includeTableName) { retVal = "StandardDirectoryCALTETIXSetList." + retVal; } return retVal; }
        public string FnCALTETIXStationName(bool includeTableName = false) { string retVal = "CALTETIX_Station_Name"; if (includeTableName) { retVal = "StandardDirectoryCALTETIXSetList." + retVal; } return retVal; }
        public string FnSetDeviceIdentifier(bool includeTableName = false) { string retVal = "Set_Device_Identifier"; if (includeTableName) { retVal = "StandardDirectoryCALTETIXSetList." + retVal; } return retVal; }
        public string FnSetTypeName(bool includeTableName = false) { string retVal = "Set_Type_Name"; if (includeTableName) { retVal = "StandardDirectoryCALTETIXSetList." + retVal; } return retVal; }
        public string FnSwitchName(bool includeTableName = false) { string retVal = "Switch_Name"; if (includeTableName) { retVal = "StandardDirectoryCALTETIXSetList." + retVal; } return retVal; }
        public string FnStandardDirectoryGUID(bool includeTableName = false) { string retVal = "StandardDirectoryGUID"; if (includeTableName) { retVal = "StandardDirectoryCALTETIXSetList." + retVal; } return retVal; }
        #endregion
    }

    /// <summary>
    /// Row of the StandardDirectoryCALTETIXSetList view. ButtonNumber and StandardDirectoryGUID are
    /// nullable and may be absent. Under ExplicitColumns only properties with Column are mapped by
    /// NPoco, and the matching ColumnAttribute must name the same column for the reflection side.
    /// </summary>
    [Serializable]
    [TableOrView("StandardDirectoryCALTETIXSetList")] //Reflection
    [TableName("StandardDirectoryCALTETIXSetList")] //NPoco
    [ExplicitColumns] //NPoco
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// A unique 128-bit number that the application uses to identify each record in the database..  Default Value: newid().
        /// </summary>
        [Unique.Lib.NPoco.Column("GUID")]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        public Guid GUID { get; set; }

        /// <summary>
        /// Identifies the button associated with this directory number on the user interface
        /// </summary>
        [Unique.Lib.NPoco.Column("Button_Number")]
        [Unique.Utilities.DTO.Reflection.Column("Button_Number")]
        public short? ButtonNumber { get; set; }

        /// <summary>
        /// The dotted hex MAC Address (format “4C.4E.35.8F.57.CA) or dotted hex IP address (format “172.16.25.139”).
        /// </summary>
        [Unique.Lib.NPoco.Column("MAC_Address")]
        [Unique.Utilities.DTO.Reflection.Column("MAC_Address")]
        public string MACAddress { get; set; }

        /// <summary>
        /// The name of the computer network device.
        /// </summary>
        [Unique.Lib.NPoco.Column("CALTETIX_Device_Name")]
        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_Device_Name")]
        public string CALTETIXDeviceName { get; set; }

        /// <summary>
        /// The computer network device station name to use to display the directory number. For example, a ring down line may have a computer network device station name equal to the building containing the security guard’s office. 
        /// </summary>
        [Unique.Lib.NPoco.Column("CALTETIX_Station_Name")]
        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_Station_Name")]
        public string CALTETIXStationName { get; set; }

        /// <summary>
        /// The name of the voice set.
        /// </summary>
        [Unique.Lib.NPoco.Column("Set_Device_Identifier")]
        [Unique.Utilities.DTO.Reflection.Column("Set_Device_Identifier")]
        public string SetDeviceIdentifier { get; set; }

        /// <summary>
        /// A unique name that defines the set type within the system.
        /// </summary>
        [Unique.Lib.NPoco.Column("Set_Type_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Set_Type_Name")]
        public string SetTypeName { get; set; }

        /// <summary>
        /// A unique name that defines a switch within the system.
        /// </summary>
        [Unique.Lib.NPoco.Column("Switch_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Switch_Name")]
        public string SwitchName { get; set; }

        /// <summary>
        /// A unique 32-digit number that identifies a standard directory record within the system..
        /// </summary>
        [Unique.Lib.NPoco.Column("StandardDirectoryGUID")]
        [Unique.Utilities.DTO.Reflection.Column("StandardDirectoryGUID")]
        public Guid? StandardDirectoryGUID { get; set; }

        public DTOBasic Copy()
        {
            // Shallow copy. It shares no mutable state because all properties are strings or
            // nullable value types.
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    /// <summary>
    /// Query type tied to this DTO, with no members of its own.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
    }
}
