/*
 * Names the CALTETIXEmergencyGroup table and its five columns, with Fields and the nested Field
 * constants listing the same names in the same order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CALTETIXEmergencyGroup
    {
        public const string TableName = "CALTETIXEmergencyGroup";

        public static readonly string[] Fields = new string[] { "GUID", "SwitchGUID", "CALTETIX_Emergency_Group_Name", "CALTETIX_Emergency_Group_Number", "CALTETIX_Emergency_Group_CallerId" };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string SwitchGUID = "SwitchGUID";
            public const string CALTETIX_Emergency_Group_Name = "CALTETIX_Emergency_Group_Name";
            public const string CALTETIX_Emergency_Group_Number = "CALTETIX_Emergency_Group_Number";
            /// <summary>
            /// CallerId is written with a lower-case d here, while CALTETIXProfile uses
            /// CALTETIX_Profile_DID_Caller_ID.
            /// </summary>
            public const string CALTETIX_Emergency_Group_CallerId = "CALTETIX_Emergency_Group_CallerId";
        }
    }
}
