/*
 * Names the 13 columns of the CallPickUpGroupDataSync table, both as an ordered array and as one
 * constant each, in the same order. The first five columns cover the sync row itself, and the
 * remaining eight come in pairs.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CallPickUpGroupDataSync
    {
        public const string TableName = "CallPickUpGroupDataSync";
        public readonly static string[] Fields = new string[] {
             "GUID", "SyncProjectGUID", "Processing_State", "Record_State", "Status", "CallPickUpGroupMemberGUID", "CallPickUpGroupMemberGUID_CAIRS", "CallPickUpGroupGUID", "CallPickUpGroupGUID_CAIRS", "SetButtonGUID", "SetButtonGUID_CAIRS", "CPU_Options", "CPU_Options_CAIRS"
        };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string SyncProjectGUID = "SyncProjectGUID";
            /// <summary>
            /// Processing_State, Record_State and Status are three separate columns, at indexes 2,
            /// 3 and 4.
            /// </summary>
            public const string Processing_State = "Processing_State";
            public const string Record_State = "Record_State";
            public const string Status = "Status";
            /// <summary>
            /// From here on the columns come in pairs: each name is followed by the same name with
            /// a _CAIRS suffix. The pairs cover the member's own GUID plus the three other columns
            /// of CallPickUpGroupMember. Index 5 holds CallPickUpGroupMemberGUID and index 6 its
            /// _CAIRS partner, so each plain name is at an odd index and its partner at the even
            /// index after it.
            /// </summary>
            public const string CallPickUpGroupMemberGUID = "CallPickUpGroupMemberGUID";
            public const string CallPickUpGroupMemberGUID_CAIRS = "CallPickUpGroupMemberGUID_CAIRS";
            public const string CallPickUpGroupGUID = "CallPickUpGroupGUID";
            public const string CallPickUpGroupGUID_CAIRS = "CallPickUpGroupGUID_CAIRS";
            public const string SetButtonGUID = "SetButtonGUID";
            public const string SetButtonGUID_CAIRS = "SetButtonGUID_CAIRS";
            public const string CPU_Options = "CPU_Options";
            public const string CPU_Options_CAIRS = "CPU_Options_CAIRS";
        }
    }
}
