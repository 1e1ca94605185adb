/*
 * Table and column names for SetButtonTempFeatureAdds, held as SchemaDef constants and as
 * SchemaName methods. All three column names match their property names and have no underscores.
 */
namespace Unique.DTO.Table.SetButtonTempFeatureAdds {
    public class SchemaDef {
        public const string TableOrViewName = "SetButtonTempFeatureAdds";
        public const string FdSetMainGUID = "SetMainGUID";
        public const string FdSetButtonGUID = "SetButtonGUID";
        public const string FdSwitchFeatureCodeGUID = "SwitchFeatureCodeGUID";
    }
    public class SchemaName {
        public string TableOrViewName() { return "SetButtonTempFeatureAdds"; }
        public string FnSetMainGUID(bool includeTableName = false) { string n = "SetMainGUID"; if (includeTableName) { n = "SetButtonTempFeatureAdds." + n; } return n; }
        public string FnSetButtonGUID(bool includeTableName = false) { string n = "SetButtonGUID"; if (includeTableName) { n = "SetButtonTempFeatureAdds." + n; } return n; }
        /// <summary>
        /// FnSwitchFeatureCodeGUID(true) returns "SetButtonTempFeatureAdds.SwitchFeatureCodeGUID".
        /// The default false returns just the column name, for unqualified use.
        /// </summary>
        public string FnSwitchFeatureCodeGUID(bool includeTableName = false) { string n = "SwitchFeatureCodeGUID"; if (includeTableName) { n = "SetButtonTempFeatureAdds." + n; } return n; }
    }
}
