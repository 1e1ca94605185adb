/*
 * Names a two-column table that holds a SetTypeGUID and a Set_Image column and has no GUID column.
 */
namespace Unique.Lib.Model.Constant; 

public static class SetTypeImage {
    #region Constants

    public const string TableName = "SetTypeImage";

    public static class Field {
        public const string SetTypeGUID = "SetTypeGUID";
        public const string Set_Image = "Set_Image";
    }

    public static readonly string[] Fields = {
        Field.SetTypeGUID,
        Field.Set_Image
    };

    #endregion
}
