/*
 * Holds the PrimaryDirectoryLineListing table name and two columns, GUID and Directory_Number.
 * PrimaryDirectoryLineNumber names the same pair for another table.
 */
namespace Unique.Lib.Model.Constant {
    public static class PrimaryDirectoryLineListing {
        public const string TableName = "PrimaryDirectoryLineListing";

        public static readonly string[] Fields = {
            "GUID", "Directory_Number"
        };

        public static class Field {
            public const string GUID = "GUID";
            public const string Directory_Number = "Directory_Number";
        }
    }
}
