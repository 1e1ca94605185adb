/*
 * Names a seven-column table that ties a set template and a virtual button to a feature, with an
 * instance number and activator and indicator columns.
 */
namespace Unique.Lib.Model.Constant;

public static class SetTemplateButtonFeature {
    #region Constants

    public const string TableName = "SetTemplateButtonFeature";

    public static class Field {
        public const string GUID = "GUID";
        public const string SetTemplateGUID = "SetTemplateGUID";
        public const string SetTypeVirtualButtonGUID = "SetTypeVirtualButtonGUID";
        public const string FeatureGUID = "FeatureGUID";
        public const string Instance_Number = "Instance_Number";
        public const string Activator = "Activator";
        public const string Indicator = "Indicator";
    }

    /// <summary>
    /// Seven entries in declared order; Fields[4] is "Instance_Number".
    /// </summary>
    public static readonly string[] Fields = {
        Field.GUID,
        Field.SetTemplateGUID,
        Field.SetTypeVirtualButtonGUID,
        Field.FeatureGUID,
        Field.Instance_Number,
        Field.Activator,
        Field.Indicator
    };

    #endregion
}
