/*
 * Holds the CESMonitor table name and its five field names as strings, once as an ordered array
 * and once as named constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CESMonitor
    {
        public const string TableName = "CESMonitor";

        /// <summary>
        /// These are the same strings as the Field constants, in the same order. Nothing ties the
        /// two lists together, so an edit to one must be repeated in the other.
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            "GUID",
            "Last_Check_In_Date",
            "Computer_Name",
            "CES_Version",
            "Additional_Information"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string Last_Check_In_Date = "Last_Check_In_Date";
            public const string Computer_Name = "Computer_Name";
            public const string CES_Version = "CES_Version";
            public const string Additional_Information = "Additional_Information";
        }
    }
}
