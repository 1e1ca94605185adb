/*
 * Gives the SubscriberBillingAuthCodeView table name and its six column names as string constants,
 * in the ordered Fields array and as the matching Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class SubscriberBillingAuthCodeView
    {
        public const string TableName = "SubscriberBillingAuthCodeView";

        /// <summary>
        /// Six names: Authorization_Code is at index 4 and AuthCodeGUID at 5.
        /// </summary>
        public static readonly string[] Fields =
        {
            "GUID",
            "First_Name",
            "Last_Name",
            "User_Name",
            "Authorization_Code",
            "AuthCodeGUID",
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string First_Name = "First_Name";
            public const string Last_Name = "Last_Name";
            public const string User_Name = "User_Name";
            public const string Authorization_Code = "Authorization_Code";
            public const string AuthCodeGUID = "AuthCodeGUID";
        }
    }
}
