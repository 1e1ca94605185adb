/*
 * Holds the table name and six field names for owner user ids, as the ordered Fields array and as
 * matching Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CiscoOwnerUserId
    {
        public const string TableName = "CiscoOwnerUserId";
        /// <summary>
        /// Compared with the three-column lookup tables, this adds CucmGuidString, FirstName and
        /// LastName after Owner_User_Id.
        /// </summary>
        public static readonly string[] Fields = new string[] { "GUID", "SwitchGUID", "Owner_User_Id", "CucmGuidString", "FirstName", "LastName" };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string SwitchGUID = "SwitchGUID";
            public const string Owner_User_Id = "Owner_User_Id";
            public const string CucmGuidString = "CucmGuidString";
            public const string FirstName = "FirstName";
            public const string LastName = "LastName";
        }
    }
}
