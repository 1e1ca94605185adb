/*
 * Names a four-column table, keyed by GUID, that pairs a set type name with a SwitchGUID and a
 * Hidden column.
 */
namespace Unique.Lib.Model.Constant; 

public static class SetTypeBySwitchGUID {
    #region Constants

    public const string TableName = "SetTypeBySwitchGUID";

    public static class Field {
        public const string GUID = "GUID";
        public const string Set_Type_Name = "Set_Type_Name";
        public const string SwitchGUID = "SwitchGUID";
        public const string Hidden = "Hidden";
    }

    /// <summary>
    /// Fields.Length is 4.
    /// </summary>
    public static readonly string[] Fields = {
        Field.GUID,
        Field.Set_Type_Name,
        Field.SwitchGUID,
        Field.Hidden
    };

    #endregion
}
