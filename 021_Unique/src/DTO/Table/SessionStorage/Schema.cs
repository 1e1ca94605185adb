/*
 * Holds the SessionStorage table name and its four column names in two forms: compile-time
 * constants in SchemaDef, and SchemaName instance methods that return a column name, either bare
 * or prefixed with the table name.
 */
namespace Unique.DTO.Table.SessionStorage {
    public class SchemaDef {
        public const string TableOrViewName = "SessionStorage";
        public const string FdGUID = "GUID";
        public const string FdLastUpdate = "LastUpdate";
        public const string FdDescription = "Description";
        public const string FdJsonData = "JsonData";
    }
    public class SchemaName {
        public string TableOrViewName() { return "SessionStorage"; }
        /// <summary>
        /// With includeTableName true this returns "SessionStorage.GUID", otherwise just "GUID".
        /// The other Fn methods in this class build their results the same way.
        /// </summary>
        public string FnGUID(bool includeTableName = false) { string n = "GUID"; if (includeTableName) { n = "SessionStorage." + n; } return n; }
        public string FnLastUpdate(bool includeTableName = false) { string n = "LastUpdate"; if (includeTableName) { n = "SessionStorage." + n; } return n; }
        public string FnDescription(bool includeTableName = false) { string n = "Description"; if (includeTableName) { n = "SessionStorage." + n; } return n; }
        public string FnJsonData(bool includeTableName = false) { string n = "JsonData"; if (includeTableName) { n = "SessionStorage." + n; } return n; }
    }
}
