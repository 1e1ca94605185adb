/*
 * Lists the StandardDirectory table name and its column names as string constants, so query code
 * can name columns without retyping literals. Each Fd constant couples a property-style name with
 * the database spelling, which, apart from the GUID columns, puts underscores between words and
 * before numbers, and the 112 column constants follow the same order as the tests in
 * Compare.IsMatch. The class has no methods or state. Because the values are const, the compiler
 * copies them into every assembly that uses them, so a changed value reaches another assembly only
 * when that assembly is rebuilt.
 */
namespace Unique.DTO.Table.BulkImportStandardDirectory
{
    public class SchemaDef
    {
		/// <summary>
		/// The only constant here that names a table rather than a column.
		/// </summary>
		public const string TableOrViewName = "BulkImportStandardDirectory";

        /// <summary>
        /// Key column; like every GUID column below, it keeps one spelling in code and in the
        /// database, while multi-word names such as ImportStatus gain underscores.
        /// </summary>
        public const string FdGUID = "GUID";

        /// <summary>
        /// Example of the naming rule: FdImportStatus holds Import_Status, with an underscore
        /// between the two words.
        /// </summary>
        public const string FdImportStatus = "Import_Status";

        public const string FdImportProcessNotes = "Import_Process_Notes";

        public const string FdStandardDirectoryNumber = "Standard_Directory_Number";

        /// <summary>
        /// Site, organization, subscriber, customer code and account references, each a GUID column
        /// spelled alike in code and database.
        /// </summary>
        public const string FdSiteGUID = "SiteGUID";

        public const string FdOrganizationGUID = "OrganizationGUID";

        public const string FdSubscriberGUID = "SubscriberGUID";

        public const string FdCustomerCodeGUID = "CustomerCodeGUID";

        public const string FdAccountGUID = "AccountGUID";

        /// <summary>
        /// Billing dates use underscores in the database, Billing_Start_Date and Billing_End_Date,
        /// unlike the GUID columns above.
        /// </summary>
        public const string FdBillingStartDate = "Billing_Start_Date";

        public const string FdBillingEndDate = "Billing_End_Date";

        public const string FdBuildingGUID = "BuildingGUID";

        public const string FdFloor = "Floor";

        public const string FdRoom = "Room";

        public const string FdJack = "Jack";

        /// <summary>
        /// Network device and position columns; the constant name drops the underscores, so
        /// FdNetworkDevicePort holds Network_Device_Port.
        /// </summary>
        public const string FdNetworkDeviceIdentifier = "Network_Device_Identifier";

        public const string FdNetworkDevicePort = "Network_Device_Port";

        public const string FdTerminalPosition = "Terminal_Position";

        public const string FdPathPosition = "Path_Position";

        /// <summary>
        /// Cross_By_Position columns: building, terminal, connection group, a single path and its
        /// usage, with no numbered paths.
        /// </summary>
        public const string FdCrossByPositionBuilding = "Cross_By_Position_Building";

        public const string FdCrossByPositionTerminal = "Cross_By_Position_Terminal";

        public const string FdCrossByPositionConnectionGroup = "Cross_By_Position_Connection_Group";

        public const string FdCrossByPositionPath = "Cross_By_Position_Path";

        public const string FdCrossByPositionPathUsage = "Cross_By_Position_Path_Usage";

        /// <summary>
        /// Cross_From columns: building, terminal, connection group and paths 1 to 4, numbered with
        /// a trailing underscore and digit.
        /// </summary>
        public const string FdCrossFromBuilding = "Cross_From_Building";

        public const string FdCrossFromTerminal = "Cross_From_Terminal";

        public const string FdCrossFromConnectionGroup = "Cross_From_Connection_Group";

        public const string FdCrossFromPath1 = "Cross_From_Path_1";

        public const string FdCrossFromPath2 = "Cross_From_Path_2";

        public const string FdCrossFromPath3 = "Cross_From_Path_3";

        public const string FdCrossFromPath4 = "Cross_From_Path_4";

        /// <summary>
        /// Cross_To mirrors Cross_From column for column, so each Cross_From constant has a
        /// Cross_To counterpart with the same suffix.
        /// </summary>
        public const string FdCrossToBuilding = "Cross_To_Building";

        public const string FdCrossToTerminal = "Cross_To_Terminal";

        public const string FdCrossToConnectionGroup = "Cross_To_Connection_Group";

        public const string FdCrossToPath1 = "Cross_To_Path_1";

        public const string FdCrossToPath2 = "Cross_To_Path_2";

        public const string FdCrossToPath3 = "Cross_To_Path_3";

        public const string FdCrossToPath4 = "Cross_To_Path_4";

        /// <summary>
        /// Numbered groups 1 to 10 use seven columns each: group n has Cross_Building_n,
        /// Cross_Terminal_n, Cross_Connection_Group_n and Cross_Group_n_Path_1 to 4; for n = 3,
        /// path 2 that gives Cross_Group_3_Path_2.
        /// </summary>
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

        /// <summary>
        /// Group 10 is the last numbered group; its names carry a two-digit number, as in
        /// Cross_Building_10, while lower groups have no padding, as in Cross_Building_1.
        /// </summary>
        public const string FdCrossBuilding10 = "Cross_Building_10";

        public const string FdCrossTerminal10 = "Cross_Terminal_10";

        public const string FdCrossConnectionGroup10 = "Cross_Connection_Group_10";

        public const string FdCrossGroup10Path1 = "Cross_Group_10_Path_1";

        public const string FdCrossGroup10Path2 = "Cross_Group_10_Path_2";

        public const string FdCrossGroup10Path3 = "Cross_Group_10_Path_3";

        public const string FdCrossGroup10Path4 = "Cross_Group_10_Path_4";

        /// <summary>
        /// Import bookkeeping references, spelled the same in code and database like the other GUID
        /// columns.
        /// </summary>
        public const string FdBulkImportProjectGUID = "BulkImportProjectGUID";

        public const string FdBulkImportFileGUID = "BulkImportFileGUID";

        public const string FdImportedRecordGUID = "ImportedRecordGUID";

        /// <summary>
        /// Last of the 112 column constants; each has a matching test in Compare.IsMatch, so adding
        /// a column here without a test there leaves it out of the match.
        /// </summary>
        public const string FdSystemDataChangeGUID = "SystemDataChangeGUID";
    }
}
