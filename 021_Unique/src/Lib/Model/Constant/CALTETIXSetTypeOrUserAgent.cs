/*
 * Names the CALTETIXSetTypeOrUserAgent table and its seven columns, listed once in Fields and
 * again as Field constants in the same order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CALTETIXSetTypeOrUserAgent
    {
        public const string TableName = "CALTETIXSetTypeOrUserAgent";

        public static readonly string[] Fields = new string[] { "GUID", "CALTETIX_Set_Type_or_User_Agent_ID", "CALTETIX_Set_Type_or_User_Agent_Description", "CALTETIX_End_Point_Type", "CALTETIX_Device_or_Board_Type", "SetTypeGUID", "Disabled" };

        public static class Field
        {
            public const string GUID = "GUID";
            /// <summary>
            /// This column spells "or" in lower case while the table name uses "Or".
            /// </summary>
            public const string CALTETIX_Set_Type_or_User_Agent_ID = "CALTETIX_Set_Type_or_User_Agent_ID";
            public const string CALTETIX_Set_Type_or_User_Agent_Description = "CALTETIX_Set_Type_or_User_Agent_Description";
            public const string CALTETIX_End_Point_Type = "CALTETIX_End_Point_Type";
            public const string CALTETIX_Device_or_Board_Type = "CALTETIX_Device_or_Board_Type";
            /// <summary>
            /// SetTypeGUID has no CALTETIX prefix and is a different column name from
            /// CALTETIXSetTypeGUID in CALTETIXDevice.
            /// </summary>
            public const string SetTypeGUID = "SetTypeGUID";
            /// <summary>
            /// CALTETIXConfigFile has a Disabled column with the same name. Each class keeps its own
            /// copy.
            /// </summary>
            public const string Disabled = "Disabled";
        }
    }
}
