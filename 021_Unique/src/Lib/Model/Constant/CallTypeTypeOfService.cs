/*
 * Names the CallTypeTypeOfService table and its six fields, as an ordered array and as named
 * constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CallTypeTypeOfService
    {
        public const string TableName = "CallTypeTypeOfService";

        public static readonly string[] Fields = new string[]
        {
            "Call_Type",
            "TypeOfServiceGUID",
            "Description",
            "Mission_Funded",
            "Type_Of_Service_ID",
            "Type_Of_Service_Name"
        };

        public static class Field
        {
            public const string Call_Type = "Call_Type";
            public const string TypeOfServiceGUID = "TypeOfServiceGUID";
            public const string Description = "Description";
            public const string Mission_Funded = "Mission_Funded";
            /// <summary>
            /// Type_Of_Service_ID uses a capital "Of", unlike Type_of_Service in CallRecordList, so
            /// a case-sensitive match between the two fails.
            /// </summary>
            public const string Type_Of_Service_ID = "Type_Of_Service_ID";
            public const string Type_Of_Service_Name = "Type_Of_Service_Name";
        }
    }
}
