/*
 * Table and column names for SetButtonBFTN, held as SchemaDef constants and as SchemaName methods.
 * For example, FnBFTN(true) returns "SetButtonBFTN.BFTN" and FnBFTN() returns "BFTN".
 */
namespace Unique.DTO.Table.SetButtonBFTN {
    public class SchemaDef {
        public const string TableOrViewName = "SetButtonBFTN";
        public const string FdSetButtonGUID = "SetButtonGUID";
        public const string FdBFTN = "BFTN";
    }
    public class SchemaName {
        public string TableOrViewName() { return "SetButtonBFTN"; }
        public string FnSetButtonGUID(bool includeTableName = false) { string n = "SetButtonGUID"; if (includeTableName) { n = "SetButtonBFTN." + n; } return n; }
        public string FnBFTN(bool includeTableName = false) { string n = "BFTN"; if (includeTableName) { n = "SetButtonBFTN." + n; } return n; }
    }
}
