/*
 * Names a four-column table whose rows, keyed by GUID, point to a SetTemplateBtnFeatureGUID and
 * record a decision field name together with its selected value.
 */
namespace Unique.Lib.Model.Constant; 

public static class SetTemplateBtnFeatureDecision {
    #region Constants

    public const string TableName = "SetTemplateBtnFeatureDecision";

    public static class Field {
        public const string GUID = "GUID";
        public const string SetTemplateBtnFeatureGUID = "SetTemplateBtnFeatureGUID";
        public const string DecisionFieldName = "DecisionFieldName";
        public const string DecisionValueSelected = "DecisionValueSelected";
    }

    /// <summary>
    /// Fields.Length is 4, and the entries follow the order of the Field constants.
    /// </summary>
    public static readonly string[] Fields = {
        Field.GUID,
        Field.SetTemplateBtnFeatureGUID,
        Field.DecisionFieldName,
        Field.DecisionValueSelected
    };

    #endregion
}
