/*
 * Names a table with the same four columns as SetTypeGroupAllowedHardFeature, again with no GUID
 * column.
 */
namespace Unique.Lib.Model.Constant;

public static class SetTypeGroupAllowedSoftFeature {
    #region Constants

    public const string TableName = "SetTypeGroupAllowedSoftFeature";

    public static class Field {
        /// <summary>
        /// Fields begins with this column, so Fields[0] is "SetTypeBySwitchGUID" rather than
        /// "GUID".
        /// </summary>
        public const string SetTypeBySwitchGUID = "SetTypeBySwitchGUID";
        public const string CodeGuid = "CodeGuid";
        public const string Allow_As_Activator = "Allow_As_Activator";
        public const string Allow_As_Indicator = "Allow_As_Indicator";
    }

    public static readonly string[] Fields = {
        Field.SetTypeBySwitchGUID,
        Field.CodeGuid,
        Field.Allow_As_Activator,
        Field.Allow_As_Indicator
    };

    #endregion
}
