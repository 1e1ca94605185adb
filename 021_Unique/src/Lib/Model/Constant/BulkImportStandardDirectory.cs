/*
 * Lists the columns of the BulkImportStandardDirectory table as string constants. The Fields array
 * gives all 112 names in column order, and the nested Field class gives one const per name for
 * code that refers to a single column. The columns run as follows: import status, a directory
 * number, organization, subscriber, customer-code and account references, billing dates, building
 * location, network device and position columns, a series of same-shaped cross blocks, and four
 * import references at the end. Both lists hold the same names in the same order and must be
 * edited together.
 */
namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Unlike BulkImportWorkOrder, this table ends with SystemDataChangeGUID after
    /// ImportedRecordGUID. Code shared between the two import tables cannot assume they have the
    /// same trailing columns.
    /// </summary>
    public static class BulkImportStandardDirectory
    {
        /// <summary>
        /// The table name equals the class name exactly, with no tbl prefix. Being a const, it is
        /// compiled into the code that reads it.
        /// </summary>
        public const string TableName = "BulkImportStandardDirectory";
        /// <summary>
        /// The 112 names break down as 19 leading columns, 5 Cross_By_Position columns, 7
        /// Cross_From and 7 Cross_To columns, 10 numbered cross blocks of 7 columns each, and 4
        /// import references: 19 + 5 + 7 + 7 + 70 + 4 = 112.
        /// </summary>
        public readonly static string[] Fields = new string[] {
             "GUID", "Import_Status", "Import_Process_Notes", "Standard_Directory_Number", "SiteGUID", "OrganizationGUID", "SubscriberGUID", "CustomerCodeGUID", "AccountGUID", "Billing_Start_Date", "Billing_End_Date", "BuildingGUID", "Floor", "Room", "Jack", "Network_Device_Identifier", "Network_Device_Port", "Terminal_Position", "Path_Position", "Cross_By_Position_Building", "Cross_By_Position_Terminal", "Cross_By_Position_Connection_Group", "Cross_By_Position_Path", "Cross_By_Position_Path_Usage", "Cross_From_Building", "Cross_From_Terminal", "Cross_From_Connection_Group", "Cross_From_Path_1", "Cross_From_Path_2", "Cross_From_Path_3", "Cross_From_Path_4", "Cross_To_Building", "Cross_To_Terminal", "Cross_To_Connection_Group", "Cross_To_Path_1", "Cross_To_Path_2", "Cross_To_Path_3", "Cross_To_Path_4", "Cross_Building_1", "Cross_Terminal_1", "Cross_Connection_Group_1", "Cross_Group_1_Path_1", "Cross_Group_1_Path_2", "Cross_Group_1_Path_3", "Cross_Group_1_Path_4", "Cross_Building_2", "Cross_Terminal_2", "Cross_Connection_Group_2", "Cross_Group_2_Path_1", "Cross_Group_2_Path_2", "Cross_Group_2_Path_3", "Cross_Group_2_Path_4", "Cross_Building_3", "Cross_Terminal_3", "Cross_Connection_Group_3", "Cross_Group_3_Path_1", "Cross_Group_3_Path_2", "Cross_Group_3_Path_3", "Cross_Group_3_Path_4", "Cross_Building_4", "Cross_Terminal_4", "Cross_Connection_Group_4", "Cross_Group_4_Path_1", "Cross_Group_4_Path_2", "Cross_Group_4_Path_3", "Cross_Group_4_Path_4", "Cross_Building_5", "Cross_Terminal_5", "Cross_Connection_Group_5", "Cross_Group_5_Path_1", "Cross_Group_5_Path_2", "Cross_Group_5_Path_3", "Cross_Group_5_Path_4", "Cross_Building_6", "Cross_Terminal_6", "Cross_Connection_Group_6", "Cross_Group_6_Path_1", "Cross_Group_6_Path_2", "Cross_Group_6_Path_3", "Cross_Group_6_Path_4", "Cross_Building_7", "Cross_Terminal_7", "Cross_Connection_Group_7", "Cross_Group_7_Path_1", "Cross_Group_7_Path_2", "Cross_Group_7_Path_3", "Cross_Group_7_Path_4", "Cross_Building_8", "Cross_Terminal_8", "Cross_Connection_Group_8", "Cross_Group_8_Path_1", "Cross_Group_8_Path_2", "Cross_Group_8_Path_3", "Cross_Group_8_Path_4", "Cross_Building_9", "Cross_Terminal_9", "Cross_Connection_Group_9", "Cross_Group_9_Path_1", "Cross_Group_9_Path_2", "Cross_Group_9_Path_3", "Cross_Group_9_Path_4", "Cross_Building_10", "Cross_Terminal_10", "Cross_Connection_Group_10", "Cross_Group_10_Path_1", "Cross_Group_10_Path_2", "Cross_Group_10_Path_3", "Cross_Group_10_Path_4", "BulkImportProjectGUID", "BulkImportFileGUID", "ImportedRecordGUID", "SystemDataChangeGUID"
        };
        /// <summary>
        /// Each const's value equals its identifier, so Field.Floor and the literal "Floor" name
        /// the same column. The members are declared in the same order as the Fields array.
        /// </summary>
        public static class Field
        {
            public const string GUID = "GUID";
            /// <summary>
            /// Import_Status and Import_Process_Notes come right after GUID, at indexes 1 and 2.
            /// These are the same positions they hold in BulkImportWorkOrder.
            /// </summary>
            public const string Import_Status = "Import_Status";
            public const string Import_Process_Notes = "Import_Process_Notes";
            public const string Standard_Directory_Number = "Standard_Directory_Number";
            /// <summary>
            /// SiteGUID, OrganizationGUID, SubscriberGUID, CustomerCodeGUID and AccountGUID appear
            /// in the same relative order as in BulkImportWorkOrder. Here, though, they sit
            /// together with no other columns between them.
            /// </summary>
            public const string SiteGUID = "SiteGUID";
            public const string OrganizationGUID = "OrganizationGUID";
            public const string SubscriberGUID = "SubscriberGUID";
            public const string CustomerCodeGUID = "CustomerCodeGUID";
            public const string AccountGUID = "AccountGUID";
            public const string Billing_Start_Date = "Billing_Start_Date";
            public const string Billing_End_Date = "Billing_End_Date";
            /// <summary>
            /// BuildingGUID, Floor, Room and Jack form the location group. Only BuildingGUID of the
            /// four is a GUID reference; the other three are plain columns.
            /// </summary>
            public const string BuildingGUID = "BuildingGUID";
            public const string Floor = "Floor";
            public const string Room = "Room";
            public const string Jack = "Jack";
            /// <summary>
            /// Network_Device_Identifier and Network_Device_Port form a pair, as do
            /// Terminal_Position and Path_Position after them. Path_Position, at index 18, is the
            /// last of the 19 leading columns.
            /// </summary>
            public const string Network_Device_Identifier = "Network_Device_Identifier";
            public const string Network_Device_Port = "Network_Device_Port";
            public const string Terminal_Position = "Terminal_Position";
            public const string Path_Position = "Path_Position";
            /// <summary>
            /// The five Cross_By_Position columns start at index 19. This is the only cross block
            /// with a Path_Usage column and with a single Path column instead of four numbered
            /// paths.
            /// </summary>
            public const string Cross_By_Position_Building = "Cross_By_Position_Building";
            public const string Cross_By_Position_Terminal = "Cross_By_Position_Terminal";
            public const string Cross_By_Position_Connection_Group = "Cross_By_Position_Connection_Group";
            public const string Cross_By_Position_Path = "Cross_By_Position_Path";
            public const string Cross_By_Position_Path_Usage = "Cross_By_Position_Path_Usage";
            /// <summary>
            /// The Cross_From and Cross_To blocks share one shape of seven columns each: Building,
            /// Terminal, Connection_Group, then Path_1 to Path_4. Cross_From occupies indexes 24 to
            /// 30 and Cross_To indexes 31 to 37.
            /// </summary>
            public const string Cross_From_Building = "Cross_From_Building";
            public const string Cross_From_Terminal = "Cross_From_Terminal";
            public const string Cross_From_Connection_Group = "Cross_From_Connection_Group";
            public const string Cross_From_Path_1 = "Cross_From_Path_1";
            public const string Cross_From_Path_2 = "Cross_From_Path_2";
            public const string Cross_From_Path_3 = "Cross_From_Path_3";
            public const string Cross_From_Path_4 = "Cross_From_Path_4";
            public const string Cross_To_Building = "Cross_To_Building";
            public const string Cross_To_Terminal = "Cross_To_Terminal";
            public const string Cross_To_Connection_Group = "Cross_To_Connection_Group";
            public const string Cross_To_Path_1 = "Cross_To_Path_1";
            public const string Cross_To_Path_2 = "Cross_To_Path_2";
            public const string Cross_To_Path_3 = "Cross_To_Path_3";
            public const string Cross_To_Path_4 = "Cross_To_Path_4";
            /// <summary>
            /// Numbered blocks 1 to 10 follow, each made of seven columns in a fixed order:
            /// Cross_Building_n, Cross_Terminal_n, Cross_Connection_Group_n, then
            /// Cross_Group_n_Path_1 to Cross_Group_n_Path_4. Block n starts at zero-based index 38
            /// + 7 × (n − 1), so block 3 spans indexes 52 to 58 and block 10 spans 101 to 107.
            /// </summary>
            public const string Cross_Building_1 = "Cross_Building_1";
            public const string Cross_Terminal_1 = "Cross_Terminal_1";
            public const string Cross_Connection_Group_1 = "Cross_Connection_Group_1";
            /// <summary>
            /// The block number sits in two different places. It is a suffix in Cross_Building_n,
            /// Cross_Terminal_n and Cross_Connection_Group_n, but sits between Group and Path in
            /// the path names, where the final number is the path. So Cross_Group_2_Path_1 is path
            /// 1 of block 2, not path 2 of block 1.
            /// </summary>
            public const string Cross_Group_1_Path_1 = "Cross_Group_1_Path_1";
            public const string Cross_Group_1_Path_2 = "Cross_Group_1_Path_2";
            public const string Cross_Group_1_Path_3 = "Cross_Group_1_Path_3";
            public const string Cross_Group_1_Path_4 = "Cross_Group_1_Path_4";
            public const string Cross_Building_2 = "Cross_Building_2";
            public const string Cross_Terminal_2 = "Cross_Terminal_2";
            public const string Cross_Connection_Group_2 = "Cross_Connection_Group_2";
            public const string Cross_Group_2_Path_1 = "Cross_Group_2_Path_1";
            public const string Cross_Group_2_Path_2 = "Cross_Group_2_Path_2";
            public const string Cross_Group_2_Path_3 = "Cross_Group_2_Path_3";
            public const string Cross_Group_2_Path_4 = "Cross_Group_2_Path_4";
            public const string Cross_Building_3 = "Cross_Building_3";
            public const string Cross_Terminal_3 = "Cross_Terminal_3";
            public const string Cross_Connection_Group_3 = "Cross_Connection_Group_3";
            public const string Cross_Group_3_Path_1 = "Cross_Group_3_Path_1";
            public const string Cross_Group_3_Path_2 = "Cross_Group_3_Path_2";
            public const string Cross_Group_3_Path_3 = "Cross_Group_3_Path_3";
            public const string Cross_Group_3_Path_4 = "Cross_Group_3_Path_4";
            public const string Cross_Building_4 = "Cross_Building_4";
            public const string Cross_Terminal_4 = "Cross_Terminal_4";
            public const string Cross_Connection_Group_4 = "Cross_Connection_Group_4";
            public const string Cross_Group_4_Path_1 = "Cross_Group_4_Path_1";
            public const string Cross_Group_4_Path_2 = "Cross_Group_4_Path_2";
            public const string Cross_Group_4_Path_3 = "Cross_Group_4_Path_3";
            public const string Cross_Group_4_Path_4 = "Cross_Group_4_Path_4";
            public const string Cross_Building_5 = "Cross_Building_5";
            public const string Cross_Terminal_5 = "Cross_Terminal_5";
            public const string Cross_Connection_Group_5 = "Cross_Connection_Group_5";
            public const string Cross_Group_5_Path_1 = "Cross_Group_5_Path_1";
            public const string Cross_Group_5_Path_2 = "Cross_Group_5_Path_2";
            public const string Cross_Group_5_Path_3 = "Cross_Group_5_Path_3";
            public const string Cross_Group_5_Path_4 = "Cross_Group_5_Path_4";
            public const string Cross_Building_6 = "Cross_Building_6";
            public const string Cross_Terminal_6 = "Cross_Terminal_6";
            public const string Cross_Connection_Group_6 = "Cross_Connection_Group_6";
            public const string Cross_Group_6_Path_1 = "Cross_Group_6_Path_1";
            public const string Cross_Group_6_Path_2 = "Cross_Group_6_Path_2";
            public const string Cross_Group_6_Path_3 = "Cross_Group_6_Path_3";
            public const string Cross_Group_6_Path_4 = "Cross_Group_6_Path_4";
            public const string Cross_Building_7 = "Cross_Building_7";
            public const string Cross_Terminal_7 = "Cross_Terminal_7";
            public const string Cross_Connection_Group_7 = "Cross_Connection_Group_7";
            public const string Cross_Group_7_Path_1 = "Cross_Group_7_Path_1";
            public const string Cross_Group_7_Path_2 = "Cross_Group_7_Path_2";
            public const string Cross_Group_7_Path_3 = "Cross_Group_7_Path_3";
            public const string Cross_Group_7_Path_4 = "Cross_Group_7_Path_4";
            public const string Cross_Building_8 = "Cross_Building_8";
            public const string Cross_Terminal_8 = "Cross_Terminal_8";
            public const string Cross_Connection_Group_8 = "Cross_Connection_Group_8";
            public const string Cross_Group_8_Path_1 = "Cross_Group_8_Path_1";
            public const string Cross_Group_8_Path_2 = "Cross_Group_8_Path_2";
            public const string Cross_Group_8_Path_3 = "Cross_Group_8_Path_3";
            public const string Cross_Group_8_Path_4 = "Cross_Group_8_Path_4";
            public const string Cross_Building_9 = "Cross_Building_9";
            public const string Cross_Terminal_9 = "Cross_Terminal_9";
            public const string Cross_Connection_Group_9 = "Cross_Connection_Group_9";
            public const string Cross_Group_9_Path_1 = "Cross_Group_9_Path_1";
            public const string Cross_Group_9_Path_2 = "Cross_Group_9_Path_2";
            public const string Cross_Group_9_Path_3 = "Cross_Group_9_Path_3";
            public const string Cross_Group_9_Path_4 = "Cross_Group_9_Path_4";
            /// <summary>
            /// Block 10 is the last numbered block, and there is no block 0. Its columns end at
            /// index 107, which leaves the four import references at indexes 108 to 111.
            /// </summary>
            public const string Cross_Building_10 = "Cross_Building_10";
            public const string Cross_Terminal_10 = "Cross_Terminal_10";
            public const string Cross_Connection_Group_10 = "Cross_Connection_Group_10";
            public const string Cross_Group_10_Path_1 = "Cross_Group_10_Path_1";
            public const string Cross_Group_10_Path_2 = "Cross_Group_10_Path_2";
            public const string Cross_Group_10_Path_3 = "Cross_Group_10_Path_3";
            public const string Cross_Group_10_Path_4 = "Cross_Group_10_Path_4";
            /// <summary>
            /// The last four columns are GUID references named for the bulk import project, the
            /// bulk import file, the imported record and a system data change. Code that maps these
            /// between import tables should match them by name, since their positions differ from
            /// table to table.
            /// </summary>
            public const string BulkImportProjectGUID = "BulkImportProjectGUID";
            public const string BulkImportFileGUID = "BulkImportFileGUID";
            public const string ImportedRecordGUID = "ImportedRecordGUID";
            public const string SystemDataChangeGUID = "SystemDataChangeGUID";
        }
    }
}
