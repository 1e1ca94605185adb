/*
 * Holds the table name and three column names (GUID, Serial_Number and PackageGUID), both as an
 * ordered array and as Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class PackageBillableItemDropdown
    {
        public const string TableName = "PackageBillableItemDropdown";
        /// <summary>
        /// Three entries, in the same order as the constants below.
        /// </summary>
        public static readonly string[]Fields = new string[]
        {
            "GUID",
            "Serial_Number",
            "PackageGUID",
        } ;

        public static class Field
        {
            public const string GUID = "GUID";
            public const string Serial_Number = "Serial_Number";
            public const string PackageGUID = "PackageGUID";
        }
    }
}
