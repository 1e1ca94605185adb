/*
 * Holds the table name and 19 field names for combined fill percentage rows, as the ordered Fields
 * array and as matching Field constants. The columns carry both names and Guids for site, building
 * and terminal, followed by path totals and Percent_Available.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CombinedFillPercentage
    {
        public const string TableName = "CombinedFillPercentage";
        /// <summary>
        /// Holds nineteen entries in Field order. The name columns for connection, building and
        /// terminal come first, then the three Guid columns, and the five Total_ columns plus
        /// Percent_Available come last.
        /// </summary>
        public static readonly string[] Fields = new string[] { "GUID", "Primary_Site", "Connection_Name", "Connection_Type", "Start_Path_Number", "End_Path_Number", "Building_Name", "Building_Type", "Terminal_Name", "Terminal_Type", "SiteGUID", "TerminalGUID", "BuildingGUID", "Total_Paths", "Total_Working", "Total_Bad", "Total_In_Use", "Total_Reserved", "Percent_Available" };
        public static class Field
        {
            public const string GUID = "GUID";
            /// <summary>
            /// Primary_Site is a name column, while the site's Guid is in SiteGUID further down.
            /// </summary>
            public const string Primary_Site = "Primary_Site";
            public const string Connection_Name = "Connection_Name";
            public const string Connection_Type = "Connection_Type";
            /// <summary>
            /// Start_Path_Number and End_Path_Number are separate columns, next to each other in
            /// both lists.
            /// </summary>
            public const string Start_Path_Number = "Start_Path_Number";
            public const string End_Path_Number = "End_Path_Number";
            public const string Building_Name = "Building_Name";
            public const string Building_Type = "Building_Type";
            public const string Terminal_Name = "Terminal_Name";
            public const string Terminal_Type = "Terminal_Type";
            public const string SiteGUID = "SiteGUID";
            public const string TerminalGUID = "TerminalGUID";
            public const string BuildingGUID = "BuildingGUID";
            /// <summary>
            /// Total_Paths is followed by four more Total_ columns: Working, Bad, In_Use and
            /// Reserved.
            /// </summary>
            public const string Total_Paths = "Total_Paths";
            public const string Total_Working = "Total_Working";
            public const string Total_Bad = "Total_Bad";
            public const string Total_In_Use = "Total_In_Use";
            public const string Total_Reserved = "Total_Reserved";
            public const string Percent_Available = "Percent_Available";
        }
    }
}
