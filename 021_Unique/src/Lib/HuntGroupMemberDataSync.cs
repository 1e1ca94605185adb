/*
 * Holds the name stored in TableName and the column names of hunt group member sync records, so
 * callers can refer to them without string literals. Fields gives the names as one ordered array,
 * and the nested Field class gives each name as a compile-time constant, with the same 13 strings
 * in the same order.
 */
using Unique.Lib;
namespace Unique.Lib
{
    namespace Model
    {
        namespace Constant
        {
            public static class HuntGroupMemberDataSync
            {
                /// <summary>
                /// Four columns have a _CAIRS twin: SwitchHuntGroupMemberGUID,
                /// DirectoryHuntGroupGUID, Member and Position. A column added here also needs a
                /// constant in Field, in the matching position.
                /// </summary>
                public static readonly string[] Fields = { "GUID", "SyncProjectGUID", "Processing_State", "Record_State", "Status", "SwitchHuntGroupMemberGUID", "SwitchHuntGroupMemberGUID_CAIRS", "DirectoryHuntGroupGUID", "DirectoryHuntGroupGUID_CAIRS", "Member", "Member_CAIRS", "Position", "Position_CAIRS"
                            };
                public const string TableName = "HuntGroupMemberDataSync";
                public static class Field
                {
                    public const string GUID = "GUID";
                    public const string SyncProjectGUID = "SyncProjectGUID";
                    public const string Processing_State = "Processing_State";
                    public const string Record_State = "Record_State";
                    public const string Status = "Status";
                    public const string SwitchHuntGroupMemberGUID = "SwitchHuntGroupMemberGUID";
                    public const string SwitchHuntGroupMemberGUID_CAIRS = "SwitchHuntGroupMemberGUID_CAIRS";
                    public const string DirectoryHuntGroupGUID = "DirectoryHuntGroupGUID";
                    public const string DirectoryHuntGroupGUID_CAIRS = "DirectoryHuntGroupGUID_CAIRS";
                    public const string Member = "Member";
                    public const string Member_CAIRS = "Member_CAIRS";
                    public const string Position = "Position";
                    public const string Position_CAIRS = "Position_CAIRS";

                }
            }
        }
    }
}
