using System.Data.SqlClient;
using Unique.DTO.Table;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using System.ComponentModel.DataAnnotations;

namespace Unique.DTO.Table.BulkImportCircuit
{
    /// <summary>
    /// All the schema field names and their internal names
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Field table name/view
        /// </summary>
        public const string TableOrViewName = "BulkImportCircuit";

        public const string FdGUID = "GUID";
        public const string FdImportStatus = "Import_Status";
        public const string FdImportProcessNotes = "Import_Process_Notes";
        public const string FdCircuitName = "Circuit_Name";
        public const string FdCircuitTypeGUID = "CircuitTypeGUID";
        public const string FdCircuitDescription = "Circuit_Description";
        public const string FdDefaultNeededPaths = "Default_Needed_Paths";
        public const string FdTroubleRestorationPriority = "Trouble_Restoration_Priority";
        public const string FdBandwidth = "Bandwidth";
        public const string FdOfficial = "Official";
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
        public const string FdNotes = "Notes";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdOrganizationGUID = "OrganizationGUID";
        public const string FdSubscriberGUID = "SubscriberGUID";
        public const string FdCustomerCodeGUID = "CustomerCodeGUID";
        public const string FdAccountGUID = "AccountGUID";
        public const string FdBillingStartDate = "Billing_Start_Date";
        public const string FdBillingEndDate = "Billing_End_Date";
        public const string FdBuildingGUID = "BuildingGUID";
        public const string FdFloor = "Floor";
        public const string FdRoom = "Room";
        public const string FdJack = "Jack";
        public const string FdNetworkDeviceIdentifier = "Network_Device_Identifier";
        public const string FdNetworkDevicePort = "Network_Device_Port";
        public const string FdTerminalPosition = "Terminal_Position";
        public const string FdPathPosition = "Path_Position";
        public const string FdCrossByPositionBuilding = "Cross_By_Position_Building";
        public const string FdCrossByPositionTerminal = "Cross_By_Position_Terminal";
        public const string FdCrossByPositionConnectionGroup = "Cross_By_Position_Connection_Group";
        public const string FdCrossByPositionPath = "Cross_By_Position_Path";
        public const string FdCrossByPositionPathUsage = "Cross_By_Position_Path_Usage";
        public const string FdCrossFromBuilding = "Cross_From_Building";
        public const string FdCrossFromTerminal = "Cross_From_Terminal";
        public const string FdCrossFromConnectionGroup = "Cross_From_Connection_Group";
        public const string FdCrossFromPath1 = "Cross_From_Path_1";
        public const string FdCrossFromPath2 = "Cross_From_Path_2";
        public const string FdCrossFromPath3 = "Cross_From_Path_3";
        public const string FdCrossFromPath4 = "Cross_From_Path_4";
        public const string FdCrossToBuilding = "Cross_To_Building";
        public const string FdCrossToTerminal = "Cross_To_Terminal";
        public const string FdCrossToConnectionGroup = "Cross_To_Connection_Group";
        public const string FdCrossToPath1 = "Cross_To_Path_1";
        public const string FdCrossToPath2 = "Cross_To_Path_2";
        public const string FdCrossToPath3 = "Cross_To_Path_3";
        public const string FdCrossToPath4 = "Cross_To_Path_4";
        public const string FdCrossBuilding1 = "Cross_Building_1";
        public const string FdCrossTerminal1 = "Cross_Terminal_1";
        public const string FdCrossConnectionGroup1 = "Cross_Connection_Group_1";
        public const string FdCrossGroup1Path1 = "Cross_Group_1_Path_1";
        public const string FdCrossGroup1Path2 = "Cross_Group_1_Path_2";
        public const string FdCrossGroup1Path3 = "Cross_Group_1_Path_3";
        public const string FdCrossGroup1Path4 = "Cross_Group_1_Path_4";
        public const string FdCrossBuilding2 = "Cross_Building_2";
        public const string FdCrossTerminal2 = "Cross_Terminal_2";
        public const string FdCrossConnectionGroup2 = "Cross_Connection_Group_2";
        public const string FdCrossGroup2Path1 = "Cross_Group_2_Path_1";
        public const string FdCrossGroup2Path2 = "Cross_Group_2_Path_2";
        public const string FdCrossGroup2Path3 = "Cross_Group_2_Path_3";
        public const string FdCrossGroup2Path4 = "Cross_Group_2_Path_4";
        public const string FdCrossBuilding3 = "Cross_Building_3";
        public const string FdCrossTerminal3 = "Cross_Terminal_3";
        public const string FdCrossConnectionGroup3 = "Cross_Connection_Group_3";
        public const string FdCrossGroup3Path1 = "Cross_Group_3_Path_1";
        public const string FdCrossGroup3Path2 = "Cross_Group_3_Path_2";
        public const string FdCrossGroup3Path3 = "Cross_Group_3_Path_3";
        public const string FdCrossGroup3Path4 = "Cross_Group_3_Path_4";
        public const string FdCrossBuilding4 = "Cross_Building_4";
        public const string FdCrossTerminal4 = "Cross_Terminal_4";
        public const string FdCrossConnectionGroup4 = "Cross_Connection_Group_4";
        public const string FdCrossGroup4Path1 = "Cross_Group_4_Path_1";
        public const string FdCrossGroup4Path2 = "Cross_Group_4_Path_2";
        public const string FdCrossGroup4Path3 = "Cross_Group_4_Path_3";
        public const string FdCrossGroup4Path4 = "Cross_Group_4_Path_4";
        public const string FdCrossBuilding5 = "Cross_Building_5";
        public const string FdCrossTerminal5 = "Cross_Terminal_5";
        public const string FdCrossConnectionGroup5 = "Cross_Connection_Group_5";
        public const string FdCrossGroup5Path1 = "Cross_Group_5_Path_1";
        public const string FdCrossGroup5Path2 = "Cross_Group_5_Path_2";
        public const string FdCrossGroup5Path3 = "Cross_Group_5_Path_3";
        public const string FdCrossGroup5Path4 = "Cross_Group_5_Path_4";
        public const string FdCrossBuilding6 = "Cross_Building_6";
        public const string FdCrossTerminal6 = "Cross_Terminal_6";
        public const string FdCrossConnectionGroup6 = "Cross_Connection_Group_6";
        public const string FdCrossGroup6Path1 = "Cross_Group_6_Path_1";
        public const string FdCrossGroup6Path2 = "Cross_Group_6_Path_2";
        public const string FdCrossGroup6Path3 = "Cross_Group_6_Path_3";
        public const string FdCrossGroup6Path4 = "Cross_Group_6_Path_4";
        public const string FdCrossBuilding7 = "Cross_Building_7";
        public const string FdCrossTerminal7 = "Cross_Terminal_7";
        public const string FdCrossConnectionGroup7 = "Cross_Connection_Group_7";
        public const string FdCrossGroup7Path1 = "Cross_Group_7_Path_1";
        public const string FdCrossGroup7Path2 = "Cross_Group_7_Path_2";
        public const string FdCrossGroup7Path3 = "Cross_Group_7_Path_3";
        public const string FdCrossGroup7Path4 = "Cross_Group_7_Path_4";
        public const string FdCrossBuilding8 = "Cross_Building_8";
        public const string FdCrossTerminal8 = "Cross_Terminal_8";
        public const string FdCrossConnectionGroup8 = "Cross_Connection_Group_8";
        public const string FdCrossGroup8Path1 = "Cross_Group_8_Path_1";
        public const string FdCrossGroup8Path2 = "Cross_Group_8_Path_2";
        public const string FdCrossGroup8Path3 = "Cross_Group_8_Path_3";
        public const string FdCrossGroup8Path4 = "Cross_Group_8_Path_4";
        public const string FdCrossBuilding9 = "Cross_Building_9";
        public const string FdCrossTerminal9 = "Cross_Terminal_9";
        public const string FdCrossConnectionGroup9 = "Cross_Connection_Group_9";
        public const string FdCrossGroup9Path1 = "Cross_Group_9_Path_1";
        public const string FdCrossGroup9Path2 = "Cross_Group_9_Path_2";
        public const string FdCrossGroup9Path3 = "Cross_Group_9_Path_3";
        public const string FdCrossGroup9Path4 = "Cross_Group_9_Path_4";
        public const string FdCrossBuilding10 = "Cross_Building_10";
        public const string FdCrossTerminal10 = "Cross_Terminal_10";
        public const string FdCrossConnectionGroup10 = "Cross_Connection_Group_10";
        public const string FdCrossGroup10Path1 = "Cross_Group_10_Path_1";
        public const string FdCrossGroup10Path2 = "Cross_Group_10_Path_2";
        public const string FdCrossGroup10Path3 = "Cross_Group_10_Path_3";
        public const string FdCrossGroup10Path4 = "Cross_Group_10_Path_4";
        public const string FdSegmentNumber = "Segment_Number";
        public const string FdLocalCircuitID = "Local_Circuit_ID";
        public const string FdSegmentDescription = "Segment_Description";
        public const string FdDBGain = "DB_Gain";
        public const string FdSegmentMiscellaneous1 = "Segment_Miscellaneous_1";
        public const string FdSegmentMiscellaneous2 = "Segment_Miscellaneous_2";
        public const string FdSegmentMiscellaneous3 = "Segment_Miscellaneous_3";
        public const string FdSegmentMiscellaneous4 = "Segment_Miscellaneous_4";
        public const string FdSegmentMiscellaneous5 = "Segment_Miscellaneous_5";
        public const string FdBulkImportProjectGUID = "BulkImportProjectGUID";
        public const string FdBulkImportFileGUID = "BulkImportFileGUID";
        public const string FdImportedRecordGUID = "ImportedRecordGUID";
    }

    public class Compare
    {
        /// <summary>
        /// Compare if two instances are matched
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.ImportStatus != second.ImportStatus) return false;
            if (first.ImportProcessNotes != second.ImportProcessNotes) return false;
            if (first.CircuitName != second.CircuitName) return false;
            if (first.CircuitTypeGUID != second.CircuitTypeGUID) return false;
            if (first.CircuitDescription != second.CircuitDescription) return false;
            if (first.DefaultNeededPaths != second.DefaultNeededPaths) return false;
            if (first.TroubleRestorationPriority != second.TroubleRestorationPriority) return false;
            if (first.Bandwidth != second.Bandwidth) return false;
            if (first.Official != second.Official) return false;
            if (first.CircuitMisc1 != second.CircuitMisc1) return false;
            if (first.CircuitMisc2 != second.CircuitMisc2) return false;
            if (first.CircuitMisc3 != second.CircuitMisc3) return false;
            if (first.CircuitMisc4 != second.CircuitMisc4) return false;
            if (first.CircuitMisc5 != second.CircuitMisc5) return false;
            if (first.CircuitMisc6 != second.CircuitMisc6) return false;
            if (first.CircuitMisc7 != second.CircuitMisc7) return false;
            if (first.CircuitMisc8 != second.CircuitMisc8) return false;
            if (first.CircuitMisc9 != second.CircuitMisc9) return false;
            if (first.CircuitMisc10 != second.CircuitMisc10) return false;
            if (first.CircuitMisc11 != second.CircuitMisc11) return false;
            if (first.CircuitMisc12 != second.CircuitMisc12) return false;
            if (first.CircuitMisc13 != second.CircuitMisc13) return false;
            if (first.CircuitMisc14 != second.CircuitMisc14) return false;
            if (first.CircuitMisc15 != second.CircuitMisc15) return false;
            if (first.CircuitMisc16 != second.CircuitMisc16) return false;
            if (first.CircuitMisc17 != second.CircuitMisc17) return false;
            if (first.CircuitMisc18 != second.CircuitMisc18) return false;
            if (first.CircuitMisc19 != second.CircuitMisc19) return false;
            if (first.CircuitMisc20 != second.CircuitMisc20) return false;
            if (first.CircuitMisc21 != second.CircuitMisc21) return false;
            if (first.CircuitMisc22 != second.CircuitMisc22) return false;
            if (first.CircuitMisc23 != second.CircuitMisc23) return false;
            if (first.CircuitMisc24 != second.CircuitMisc24) return false;
            if (first.CircuitMisc25 != second.CircuitMisc25) return false;
            if (first.CircuitMisc26 != second.CircuitMisc26) return false;
            if (first.CircuitMisc27 != second.CircuitMisc27) return false;
            if (first.CircuitMisc28 != second.CircuitMisc28) return false;
            if (first.CircuitMisc29 != second.CircuitMisc29) return false;
            if (first.CircuitMisc30 != second.CircuitMisc30) return false;
            if (first.CircuitMisc31 != second.CircuitMisc31) return false;
            if (first.CircuitMisc32 != second.CircuitMisc32) return false;
            if (first.CircuitMisc33 != second.CircuitMisc33) return false;
            if (first.CircuitMisc34 != second.CircuitMisc34) return false;
            if (first.CircuitMisc35 != second.CircuitMisc35) return false;
            if (first.CircuitMisc36 != second.CircuitMisc36) return false;
            if (first.CircuitMisc37 != second.CircuitMisc37) return false;
            if (first.CircuitMisc38 != second.CircuitMisc38) return false;
            if (first.CircuitMisc39 != second.CircuitMisc39) return false;
            if (first.CircuitMisc40 != second.CircuitMisc40) return false;
            if (first.Notes != second.Notes) return false;
            if (first.SiteGUID != second.SiteGUID) return false;
            if (first.OrganizationGUID != second.OrganizationGUID) return false;
            if (first.SubscriberGUID != second.SubscriberGUID) return false;
            if (first.CustomerCodeGUID != second.CustomerCodeGUID) return false;
            if (first.AccountGUID != second.AccountGUID) return false;
            if (first.BillingStartDate != second.BillingStartDate) return false;
            if (first.BillingEndDate != second.BillingEndDate) return false;
            if (first.BuildingGUID != second.BuildingGUID) return false;
            if (first.Floor != second.Floor) return false;
            if (first.Room != second.Room) return false;
            if (first.Jack != second.Jack) return false;
            if (first.NetworkDeviceIdentifier != second.NetworkDeviceIdentifier) return false;
            if (first.NetworkDevicePort != second.NetworkDevicePort) return false;
            if (first.TerminalPosition != second.TerminalPosition) return false;
            if (first.PathPosition != second.PathPosition) return false;
            if (first.CrossByPositionBuilding != second.CrossByPositionBuilding) return false;
            if (first.CrossByPositionTerminal != second.CrossByPositionTerminal) return false;
            if (first.CrossByPositionConnectionGroup != second.CrossByPositionConnectionGroup) return false;
            if (first.CrossByPositionPath != second.CrossByPositionPath) return false;
            if (first.CrossByPositionPathUsage != second.CrossByPositionPathUsage) return false;
            if (first.CrossFromBuilding != second.CrossFromBuilding) return false;
            if (first.CrossFromTerminal != second.CrossFromTerminal) return false;
            if (first.CrossFromConnectionGroup != second.CrossFromConnectionGroup) return false;
            if (first.CrossFromPath1 != second.CrossFromPath1) return false;
            if (first.CrossFromPath2 != second.CrossFromPath2) return false;
            if (first.CrossFromPath3 != second.CrossFromPath3) return false;
            if (first.CrossFromPath4 != second.CrossFromPath4) return false;
            if (first.CrossToBuilding != second.CrossToBuilding) return false;
            if (first.CrossToTerminal != second.CrossToTerminal) return false;
            if (first.CrossToConnectionGroup != second.CrossToConnectionGroup) return false;
            if (first.CrossToPath1 != second.CrossToPath1) return false;
            if (first.CrossToPath2 != second.CrossToPath2) return false;
            if (first.CrossToPath3 != second.CrossToPath3) return false;
            if (first.CrossToPath4 != second.CrossToPath4) return false;
            if (first.CrossBuilding1 != second.CrossBuilding1) return false;
            if (first.CrossTerminal1 != second.CrossTerminal1) return false;
            if (first.CrossConnectionGroup1 != second.CrossConnectionGroup1) return false;
            if (first.CrossGroup1Path1 != second.CrossGroup1Path1) return false;
            if (first.CrossGroup1Path2 != second.CrossGroup1Path2) return false;
            if (first.CrossGroup1Path3 != second.CrossGroup1Path3) return false;
            if (first.CrossGroup1Path4 != second.CrossGroup1Path4) return false;
            if (first.CrossBuilding2 != second.CrossBuilding2) return false;
            if (first.CrossTerminal2 != second.CrossTerminal2) return false;
            if (first.CrossConnectionGroup2 != second.CrossConnectionGroup2) return false;
            if (first.CrossGroup2Path1 != second.CrossGroup2Path1) return false;
            if (first.CrossGroup2Path2 != second.CrossGroup2Path2) return false;
            if (first.CrossGroup2Path3 != second.CrossGroup2Path3) return false;
            if (first.CrossGroup2Path4 != second.CrossGroup2Path4) return false;
            if (first.CrossBuilding3 != second.CrossBuilding3) return false;
            if (first.CrossTerminal3 != second.CrossTerminal3) return false;
            if (first.CrossConnectionGroup3 != second.CrossConnectionGroup3) return false;
            if (first.CrossGroup3Path1 != second.CrossGroup3Path1) return false;
            if (first.CrossGroup3Path2 != second.CrossGroup3Path2) return false;
            if (first.CrossGroup3Path3 != second.CrossGroup3Path3) return false;
            if (first.CrossGroup3Path4 != second.CrossGroup3Path4) return false;
            if (first.CrossBuilding4 != second.CrossBuilding4) return false;
            if (first.CrossTerminal4 != second.CrossTerminal4) return false;
            if (first.CrossConnectionGroup4 != second.CrossConnectionGroup4) return false;
            if (first.CrossGroup4Path1 != second.CrossGroup4Path1) return false;
            if (first.CrossGroup4Path2 != second.CrossGroup4Path2) return false;
            if (first.CrossGroup4Path3 != second.CrossGroup4Path3) return false;
            if (first.CrossGroup4Path4 != second.CrossGroup4Path4) return false;
            if (first.CrossBuilding5 != second.CrossBuilding5) return false;
            if (first.CrossTerminal5 != second.CrossTerminal5) return false;
            if (first.CrossConnectionGroup5 != second.CrossConnectionGroup5) return false;
            if (first.CrossGroup5Path1 != second.CrossGroup5Path1) return false;
            if (first.CrossGroup5Path2 != second.CrossGroup5Path2) return false;
            if (first.CrossGroup5Path3 != second.CrossGroup5Path3) return false;
            if (first.CrossGroup5Path4 != second.CrossGroup5Path4) return false;
            if (first.CrossBuilding6 != second.CrossBuilding6) return false;
            if (first.CrossTerminal6 != second.CrossTerminal6) return false;
            if (first.CrossConnectionGroup6 != second.CrossConnectionGroup6) return false;
            if (first.CrossGroup6Path1 != second.CrossGroup6Path1) return false;
            if (first.CrossGroup6Path2 != second.CrossGroup6Path2) return false;
            if (first.CrossGroup6Path3 != second.CrossGroup6Path3) return false;
            if (first.CrossGroup6Path4 != second.CrossGroup6Path4) return false;
            if (first.CrossBuilding7 != second.CrossBuilding7) return false;
            if (first.CrossTerminal7 != second.CrossTerminal7) return false;
            if (first.CrossConnectionGroup7 != second.CrossConnectionGroup7) return false;
            if (first.CrossGroup7Path1 != second.CrossGroup7Path1) return false;
            if (first.CrossGroup7Path2 != second.CrossGroup7Path2) return false;
            if (first.CrossGroup7Path3 != second.CrossGroup7Path3) return false;
            if (first.CrossGroup7Path4 != second.CrossGroup7Path4) return false;
            if (first.CrossBuilding8 != second.CrossBuilding8) return false;
            if (first.CrossTerminal8 != second.CrossTerminal8) return false;
            if (first.CrossConnectionGroup8 != second.CrossConnectionGroup8) return false;
            if (first.CrossGroup8Path1 != second.CrossGroup8Path1) return false;
            if (first.CrossGroup8Path2 != second.CrossGroup8Path2) return false;
            if (first.CrossGroup8Path3 != second.CrossGroup8Path3) return false;
            if (first.CrossGroup8Path4 != second.CrossGroup8Path4) return false;
            if (first.CrossBuilding9 != second.CrossBuilding9) return false;
            if (first.CrossTerminal9 != second.CrossTerminal9) return false;
            if (first.CrossConnectionGroup9 != second.CrossConnectionGroup9) return false;
            if (first.CrossGroup9Path1 != second.CrossGroup9Path1) return false;
            if (first.CrossGroup9Path2 != second.CrossGroup9Path2) return false;
            if (first.CrossGroup9Path3 != second.CrossGroup9Path3) return false;
            if (first.CrossGroup9Path4 != second.CrossGroup9Path4) return false;
            if (first.CrossBuilding10 != second.CrossBuilding10) return false;
            if (first.CrossTerminal10 != second.CrossTerminal10) return false;
            if (first.CrossConnectionGroup10 != second.CrossConnectionGroup10) return false;
            if (first.CrossGroup10Path1 != second.CrossGroup10Path1) return false;
            if (first.CrossGroup10Path2 != second.CrossGroup10Path2) return false;
            if (first.CrossGroup10Path3 != second.CrossGroup10Path3) return false;
            if (first.CrossGroup10Path4 != second.CrossGroup10Path4) return false;
            if (first.SegmentNumber != second.SegmentNumber) return false;
            if (first.LocalCircuitID != second.LocalCircuitID) return false;
            if (first.SegmentDescription != second.SegmentDescription) return false;
            if (first.DBGain != second.DBGain) return false;
            if (first.SegmentMiscellaneous1 != second.SegmentMiscellaneous1) return false;
            if (first.SegmentMiscellaneous2 != second.SegmentMiscellaneous2) return false;
            if (first.SegmentMiscellaneous3 != second.SegmentMiscellaneous3) return false;
            if (first.SegmentMiscellaneous4 != second.SegmentMiscellaneous4) return false;
            if (first.SegmentMiscellaneous5 != second.SegmentMiscellaneous5) return false;
            if (first.BulkImportProjectGUID != second.BulkImportProjectGUID) return false;
            if (first.BulkImportFileGUID != second.BulkImportFileGUID) return false;
            if (first.ImportedRecordGUID != second.ImportedRecordGUID) return false;
            return true;
        }
    }

    /// <summary>
    /// Query
    /// </summary>
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Get the query helper
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
