/*
 * Holds the table name and seven field names for the MLPP and confidential access level group, as
 * the ordered Fields array and as matching Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CiscoMlppAndConfidentialAccessLevelInformationGroup
    {
        /// <summary>
        /// The table name uses underscores and differs from the class name, so use this constant
        /// for the table.
        /// </summary>
        public const string TableName = "Cisco_Mlpp_and_Confidential_Access_Level_Information_Group";
        public static readonly string[] Fields = new string[] { "GUID", "CiscoPhoneGuid", "MlppDomainGuid", "MlppIndicationGuid", "MlppPreemptionGuid", "Confidential_Access_Mode", "ConfidentialAccessLevelGuid" };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string CiscoPhoneGuid = "CiscoPhoneGuid";
            /// <summary>
            /// Three separate Guid columns are kept, one each for domain, indication and
            /// preemption; Confidential_Access_Mode is the only column without a Guid suffix.
            /// </summary>
            public const string MlppDomainGuid = "MlppDomainGuid";
            public const string MlppIndicationGuid = "MlppIndicationGuid";
            public const string MlppPreemptionGuid = "MlppPreemptionGuid";
            public const string Confidential_Access_Mode = "Confidential_Access_Mode";
            public const string ConfidentialAccessLevelGuid = "ConfidentialAccessLevelGuid";
        }
    }
}
