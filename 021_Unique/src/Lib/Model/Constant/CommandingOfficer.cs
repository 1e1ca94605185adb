/*
 * Holds the table name and four field names for commanding officer records, as the ordered Fields
 * array and as matching Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CommandingOfficer
    {
        public const string TableName = "CommandingOfficer";
        /// <summary>
        /// Holds four entries. The address is referenced through the AddressGUID column rather than
        /// stored inline.
        /// </summary>
        public static readonly string[] Fields = new string[] { "GUID", "Commanding_Officer", "EMail_Address", "AddressGUID" };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string Commanding_Officer = "Commanding_Officer";
            public const string EMail_Address = "EMail_Address";
            public const string AddressGUID = "AddressGUID";
        }
    }
}
