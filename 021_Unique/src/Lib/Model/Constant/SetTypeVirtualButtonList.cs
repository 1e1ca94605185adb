/*
 * Names a four-column table that lists virtual buttons by SwitchType, button type and virtual
 * button number.
 */
namespace Unique.Lib.Model.Constant; 

public static class SetTypeVirtualButtonList {
    #region Constants

    public const string TableName = "SetTypeVirtualButtonList";

    public static class Field {
        public const string GUID = "GUID";
        public const string SwitchType = "SwitchType";
        public const string Button_Type = "Button_Type";
        public const string Virtual_Button_Number = "Virtual_Button_Number";
    }

    /// <summary>
    /// Fields.Length is 4, with GUID first.
    /// </summary>
    public static readonly string[] Fields = {
        Field.GUID,
        Field.SwitchType,
        Field.Button_Type,
        Field.Virtual_Button_Number
    };

    #endregion
}
