/*
 * Names a three-column table that stores a ShortcutHash for each UserGUID, with each row keyed by
 * GUID.
 */
namespace Unique.Lib.Model.Constant;

public static class ShortcutsByUser {
    #region Constants

    public const string TableName = "ShortcutsByUser";

    public static class Field {
        public const string GUID = "GUID";
        public const string UserGUID = "UserGUID";
        public const string ShortcutHash = "ShortcutHash";
    }

    /// <summary>
    /// Fields.Length is 3.
    /// </summary>
    public static readonly string[] Fields = {
        Field.GUID,
        Field.UserGUID,
        Field.ShortcutHash
    };

    #endregion
}
