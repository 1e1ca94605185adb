/*
 * Names the SetButtonFeatures table and its five columns, once as SchemaDef constants and once as
 * SchemaName methods that return a plain or table-qualified name.
 */
namespace Unique.DTO.Table.SetButtonFeatures {
    public class SchemaDef {
        public const string TableOrViewName = "SetButtonFeatures";
        public const string FdSetButtonFeaturesGUID = "SetButtonFeaturesGUID";
        public const string FdSetButtonGUID = "SetButtonGUID";
        public const string FdSwitchFeatureGUID = "SwitchFeatureGUID";
        /// <summary>
        /// Only this column uses an underscored database name. The constant matches the DTO's
        /// Column attribute, not the property name.
        /// </summary>
        public const string FdSwitchFeatureText = "Switch_Feature_Text";
        public const string FdSwitchFeatureCodeGUID = "SwitchFeatureCodeGUID";
    }
    public class SchemaName {
        public string TableOrViewName() { return "SetButtonFeatures"; }
        public string FnSetButtonFeaturesGUID(bool includeTableName = false) { string n = "SetButtonFeaturesGUID"; if (includeTableName) { n = "SetButtonFeatures." + n; } return n; }
        public string FnSetButtonGUID(bool includeTableName = false) { string n = "SetButtonGUID"; if (includeTableName) { n = "SetButtonFeatures." + n; } return n; }
        public string FnSwitchFeatureGUID(bool includeTableName = false) { string n = "SwitchFeatureGUID"; if (includeTableName) { n = "SetButtonFeatures." + n; } return n; }
        /// <summary>
        /// FnSwitchFeatureText(true) returns "SetButtonFeatures.Switch_Feature_Text", and without
        /// the argument it returns "Switch_Feature_Text". Each Fn method prefixes with the same
        /// literal that TableOrViewName returns.
        /// </summary>
        public string FnSwitchFeatureText(bool includeTableName = false) { string n = "Switch_Feature_Text"; if (includeTableName) { n = "SetButtonFeatures." + n; } return n; }
        public string FnSwitchFeatureCodeGUID(bool includeTableName = false) { string n = "SwitchFeatureCodeGUID"; if (includeTableName) { n = "SetButtonFeatures." + n; } return n; }
    }
}
