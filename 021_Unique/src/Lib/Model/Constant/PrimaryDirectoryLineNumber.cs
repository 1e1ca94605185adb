/*
 * Holds the PrimaryDirectoryLineNumber table name and the same two columns, GUID and
 * Directory_Number, that PrimaryDirectoryLineListing lists; only the table name differs.
 */
namespace Unique.Lib.Model.Constant {
    public static class PrimaryDirectoryLineNumber {
        public const string TableName = "PrimaryDirectoryLineNumber";

        public static readonly string[] Fields = {
            "GUID", "Directory_Number"
        };

        public static class Field {
            public const string GUID = "GUID";
            public const string Directory_Number = "Directory_Number";
        }
    }
}
