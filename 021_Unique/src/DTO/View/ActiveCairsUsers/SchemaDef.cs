namespace Unique.DTO.View.ActiveCairsUsers {
    /// <summary>
    /// Names of the ActiveCairsUsers view (016 Schema.View.ActiveCairsUsers: the users counted as
    /// active) and of the column its callers name (018 TCOGroupUserAssoc).
    /// </summary>
    public class SchemaDef {
        public const string TableOrViewName = "ActiveCairsUsers";
        public const string FdGUID = "GUID";
    }
    /// <summary>
    /// The view's and its columns' names, optionally qualified with the view name.
    /// </summary>
    public class SchemaName {
        public string TableOrViewName() { return SchemaDef.TableOrViewName; }
        public string FnGUID(bool includeTableName = false) { string ret = SchemaDef.FdGUID; if (includeTableName) { ret = SchemaDef.TableOrViewName + "." + ret; } return ret; }
    }
}
