/*
 * Holds the VendorMediaImportDelimeter table name and its three column names, GUID, Delimiter_Name
 * and Value, as an array and as Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class VendorMediaImportDelimeter
    {
        public const string TableName = "VendorMediaImportDelimeter";

        public static readonly string[] Fields = new string[] { 
        "GUID",
        "Delimiter_Name",
        "Value"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string Delimiter_Name = "Delimiter_Name";
            public const string Value = "Value";
        }
    }
}
