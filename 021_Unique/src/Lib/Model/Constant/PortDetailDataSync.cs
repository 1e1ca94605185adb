/*
 * Names the PortDetailDataSync table and its twenty-nine columns: four columns after GUID, then
 * each PortDetail column twice, once as named and once with a _CAIRS suffix. Code that compares or
 * copies values between the two forms can pair a column with its counterpart by appending _CAIRS
 * to the name.
 */
namespace Unique.Lib.Model.Constant
{
    public static class PortDetailDataSync
    {
        public const string TableName = "PortDetailDataSync";

        /// <summary>
        /// The layout traces as five leading columns (GUID through Status) plus twelve name pairs,
        /// so 5 + 24 = 29 entries, in the same order as Field.
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            "GUID", "SyncProjectGUID", "Processing_State", "Record_State", "Status",
            "PortDetailGUID", "PortDetailGUID_CAIRS", "PortGroupGUID", "PortGroupGUID_CAIRS",
            "Port_Name", "Port_Name_CAIRS", "Card_Type", "Card_Type_CAIRS", "Card_Name", "Card_Name_CAIRS",
            "Start_Option", "Start_Option_CAIRS", "Bad", "Bad_CAIRS",
            "Multi_Mode_Service_Type", "Multi_Mode_Service_Type_CAIRS", "Reusable", "Reusable_CAIRS",
            "Do_Not_Sync", "Do_Not_Sync_CAIRS", "Channel", "Channel_CAIRS", "Notes", "Notes_CAIRS"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string SyncProjectGUID = "SyncProjectGUID";
            public const string Processing_State = "Processing_State";
            public const string Record_State = "Record_State";
            public const string Status = "Status";
            /// <summary>
            /// PortDetail's GUID column appears as the PortDetailGUID pair, which leaves GUID free
            /// for this table's own rows.
            /// </summary>
            public const string PortDetailGUID = "PortDetailGUID";
            public const string PortDetailGUID_CAIRS = "PortDetailGUID_CAIRS";
            public const string PortGroupGUID = "PortGroupGUID";
            public const string PortGroupGUID_CAIRS = "PortGroupGUID_CAIRS";
            public const string Port_Name = "Port_Name";
            public const string Port_Name_CAIRS = "Port_Name_CAIRS";
            public const string Card_Type = "Card_Type";
            public const string Card_Type_CAIRS = "Card_Type_CAIRS";
            public const string Card_Name = "Card_Name";
            public const string Card_Name_CAIRS = "Card_Name_CAIRS";
            public const string Start_Option = "Start_Option";
            public const string Start_Option_CAIRS = "Start_Option_CAIRS";
            public const string Bad = "Bad";
            public const string Bad_CAIRS = "Bad_CAIRS";
            public const string Multi_Mode_Service_Type = "Multi_Mode_Service_Type";
            public const string Multi_Mode_Service_Type_CAIRS = "Multi_Mode_Service_Type_CAIRS";
            public const string Reusable = "Reusable";
            public const string Reusable_CAIRS = "Reusable_CAIRS";
            /// <summary>
            /// Do_Not_Sync is paired like every other copied column, so each form carries its own
            /// value of it.
            /// </summary>
            public const string Do_Not_Sync = "Do_Not_Sync";
            public const string Do_Not_Sync_CAIRS = "Do_Not_Sync_CAIRS";
            public const string Channel = "Channel";
            public const string Channel_CAIRS = "Channel_CAIRS";
            public const string Notes = "Notes";
            public const string Notes_CAIRS = "Notes_CAIRS";
        }
    }
}
