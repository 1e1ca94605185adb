
/*
 * Holds the name of the CircuitConnectivity view and the name of each of its columns as string
 * constants. The constants fall into three groups: location and cross-connection fields, then
 * circuit fields, then segment fields. Because the members are const, their values are copied at
 * compile time into every assembly that reads them, so a changed string takes effect elsewhere
 * only after those assemblies are rebuilt. The circuit group uses the same column strings, in the
 * same order, as the properties of CircuitList.DTOBasic.
 */
namespace Unique.DTO.View.CircuitConnectivity
{
    /// <summary>
    /// Has only constants, so an instance carries no data; refer to the members through the class
    /// name.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Name of the view itself, as opposed to the Fd-prefixed constants, which name its
        /// columns.
        /// </summary>
        public const string TableOrViewName = "CircuitConnectivity";
        public const string FdGUID = "GUID";
        public const string FdCircuitType = "Circuit_Type";
        public const string FdSite = "Site";
        public const string FdOrganizationName = "Organization_Name";
        public const string FdBuildingName = "Building_Name";
        public const string FdDirectoryBuildingName = "Directory_Building_Name";
        public const string FdFloor = "Floor";
        public const string FdRoom = "Room";
        public const string FdJack = "Jack";
        public const string FdConnectivityMisc1 = "Connectivity_Misc_1";
        public const string FdConnectivityMisc2 = "Connectivity_Misc_2";
        public const string FdConnectivityMisc3 = "Connectivity_Misc_3";
        /// <summary>
        /// The five Cross_ constants are separate columns from Building_Name and
        /// Directory_Building_Name above, so pick the Cross_ variant only when the cross value is
        /// wanted.
        /// </summary>
        public const string FdCrossBuilding = "Cross_Building";
        public const string FdCrossDirectoryBuildingName = "Cross_Directory_Building_Name";
        public const string FdCrossTerminal = "Cross_Terminal";
        public const string FdCrossConnection = "Cross_Connection";
        public const string FdCrossPathNumber = "Cross_Path_Number";
        public const string FdTerminalPosition = "Terminal_Position";
        public const string FdPathPosition = "Path_Position";
        /// <summary>
        /// From here to Circuit_Misc_40 the strings match the column attributes of
        /// CircuitList.DTOBasic, so a column renamed in both views needs changing in both files.
        /// </summary>
        public const string FdCircuitName = "Circuit_Name";
        public const string FdCircuitTypeGUID = "CircuitTypeGUID";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdOrganizationGUID = "OrganizationGUID";
        public const string FdSubscriberGUID = "SubscriberGUID";
        /// <summary>
        /// The value spells the suffix Guid, not GUID as in the neighbouring constants; copy the
        /// constant rather than retyping the name.
        /// </summary>
        public const string FdTCOGuid = "TCOGuid";
        public const string FdCircuitDescription = "Circuit_Description";
        public const string FdDefaultNeededPaths = "Default_Needed_Paths";
        public const string FdTroubleRestorationPriority = "Trouble_Restoration_Priority";
        public const string FdBandwidth = "Bandwidth";
        public const string FdCircuitMisc1 = "Circuit_Misc_1";
        public const string FdCircuitMisc2 = "Circuit_Misc_2";
        public const string FdCircuitMisc3 = "Circuit_Misc_3";
        public const string FdCircuitMisc4 = "Circuit_Misc_4";
        public const string FdCircuitMisc5 = "Circuit_Misc_5";
        public const string FdCircuitMisc6 = "Circuit_Misc_6";
        public const string FdCircuitMisc7 = "Circuit_Misc_7";
        public const string FdCircuitMisc8 = "Circuit_Misc_8";
        public const string FdCircuitMisc9 = "Circuit_Misc_9";
        public const string FdCircuitMisc10 = "Circuit_Misc_10";
        /// <summary>
        /// Official sits between the tenth and eleventh misc columns, and Notes sits between the
        /// twentieth and twenty-first, mirroring the property order in CircuitList.DTOBasic.
        /// </summary>
        public const string FdOfficial = "Official";
        public const string FdCircuitMisc11 = "Circuit_Misc_11";
        public const string FdCircuitMisc12 = "Circuit_Misc_12";
        public const string FdCircuitMisc13 = "Circuit_Misc_13";
        public const string FdCircuitMisc14 = "Circuit_Misc_14";
        public const string FdCircuitMisc15 = "Circuit_Misc_15";
        public const string FdCircuitMisc16 = "Circuit_Misc_16";
        public const string FdCircuitMisc17 = "Circuit_Misc_17";
        public const string FdCircuitMisc18 = "Circuit_Misc_18";
        public const string FdCircuitMisc19 = "Circuit_Misc_19";
        public const string FdCircuitMisc20 = "Circuit_Misc_20";
        public const string FdNotes = "Notes";
        public const string FdCircuitMisc21 = "Circuit_Misc_21";
        public const string FdCircuitMisc22 = "Circuit_Misc_22";
        public const string FdCircuitMisc23 = "Circuit_Misc_23";
        public const string FdCircuitMisc24 = "Circuit_Misc_24";
        public const string FdCircuitMisc25 = "Circuit_Misc_25";
        public const string FdCircuitMisc26 = "Circuit_Misc_26";
        public const string FdCircuitMisc27 = "Circuit_Misc_27";
        public const string FdCircuitMisc28 = "Circuit_Misc_28";
        public const string FdCircuitMisc29 = "Circuit_Misc_29";
        public const string FdCircuitMisc30 = "Circuit_Misc_30";
        public const string FdCircuitMisc31 = "Circuit_Misc_31";
        public const string FdCircuitMisc32 = "Circuit_Misc_32";
        public const string FdCircuitMisc33 = "Circuit_Misc_33";
        public const string FdCircuitMisc34 = "Circuit_Misc_34";
        public const string FdCircuitMisc35 = "Circuit_Misc_35";
        public const string FdCircuitMisc36 = "Circuit_Misc_36";
        public const string FdCircuitMisc37 = "Circuit_Misc_37";
        public const string FdCircuitMisc38 = "Circuit_Misc_38";
        public const string FdCircuitMisc39 = "Circuit_Misc_39";
        public const string FdCircuitMisc40 = "Circuit_Misc_40";
        /// <summary>
        /// Segment columns start here; CircuitGUID names a different column from GUID above.
        /// </summary>
        public const string FdCircuitGUID = "CircuitGUID";
        public const string FdSegmentNumber = "Segment_Number";
        public const string FdLocalCircuitID = "Local_Circuit_ID";
        public const string FdSegmentDescription = "Segment_Description";
        public const string FdSegmentMiscellaneous1 = "Segment_Miscellaneous_1";
        public const string FdSegmentMiscellaneous2 = "Segment_Miscellaneous_2";
        public const string FdSegmentMiscellaneous3 = "Segment_Miscellaneous_3";
        public const string FdSegmentMiscellaneous4 = "Segment_Miscellaneous_4";
        public const string FdSegmentMiscellaneous5 = "Segment_Miscellaneous_5";
        /// <summary>
        /// DB_Gain is the last column constant; add new ones after it so the groups stay in order.
        /// </summary>
        public const string FdDBGain = "DB_Gain";
    }
}
