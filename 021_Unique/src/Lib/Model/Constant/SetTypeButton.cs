/*
 * Names a ten-column table of the physical buttons of a set type, with number, type, position,
 * size, text color and text alignment columns.
 */
namespace Unique.Lib.Model.Constant;

public static class SetTypeButton {
    #region Constants

    public const string TableName = "SetTypeButton";

    public static class Field {
        public const string GUID = "GUID";
        public const string SetTypeGUID = "SetTypeGUID";
        public const string Physical_Button_Number = "Physical_Button_Number";
        public const string Button_Type = "Button_Type";
        /// <summary>
        /// LeftPosition, TopPosition, Width and Height are stored as four separate columns.
        /// </summary>
        public const string LeftPosition = "LeftPosition";
        public const string TopPosition = "TopPosition";
        public const string Width = "Width";
        public const string Height = "Height";
        public const string Text_Color = "Text_Color";
        public const string Text_Alignment = "Text_Alignment";
    }

    /// <summary>
    /// Ten entries in declared order, from "GUID" to "Text_Alignment".
    /// </summary>
    public static readonly string[] Fields = {
        Field.GUID,
        Field.SetTypeGUID,
        Field.Physical_Button_Number,
        Field.Button_Type,
        Field.LeftPosition,
        Field.TopPosition,
        Field.Width,
        Field.Height,
        Field.Text_Color,
        Field.Text_Alignment
    };

    #endregion
}
