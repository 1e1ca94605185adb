/*
 * Names a six-column table that links a SetTypeButtonGUID and a SetTypeBySwitchTypeGUID to a
 * button type, a virtual button number and a group number.
 */
namespace Unique.Lib.Model.Constant;

public static class SetTypeVirtualButton {
    #region Constants

    public const string TableName = "SetTypeVirtualButton";

    public static class Field {
        public const string GUID = "GUID";
        public const string SetTypeButtonGUID = "SetTypeButtonGUID";
        public const string SetTypeBySwitchTypeGUID = "SetTypeBySwitchTypeGUID";
        public const string Button_Type = "Button_Type";
        public const string Virtual_Button_Number = "Virtual_Button_Number";
        public const string Group_Number = "Group_Number";
    }

    /// <summary>
    /// Six entries in declared order; Fields[4] is "Virtual_Button_Number".
    /// </summary>
    public static readonly string[] Fields = {
        Field.GUID,
        Field.SetTypeButtonGUID,
        Field.SetTypeBySwitchTypeGUID,
        Field.Button_Type,
        Field.Virtual_Button_Number,
        Field.Group_Number
    };

    #endregion
}
