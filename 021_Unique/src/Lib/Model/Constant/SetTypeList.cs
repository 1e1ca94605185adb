/*
 * Names a four-column table of set types with a name, a SetBySwitchGUID and a SwitchType.
 */
namespace Unique.Lib.Model.Constant;

public static class SetTypeList {
    #region Constants

    public const string TableName = "SetTypeList";

    public static class Field {
        public const string GUID = "GUID";
        public const string Set_Type_Name = "Set_Type_Name";
        /// <summary>
        /// The value is spelled "SetBySwitchGUID", not "SetTypeBySwitchGUID" as the column is named
        /// in other classes here.
        /// </summary>
        public const string SetBySwitchGUID = "SetBySwitchGUID";
        public const string SwitchType = "SwitchType";
    }

    public static readonly string[] Fields = {
        Field.GUID,
        Field.Set_Type_Name,
        Field.SetBySwitchGUID,
        Field.SwitchType
    };

    #endregion
}
