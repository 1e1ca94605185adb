/*
 * Names a four-column table, keyed by GUID, that pairs a MenuKey with a custom menu name and a
 * DefaultVisible column.
 */
namespace Unique.Lib.Model.Constant; 

public static class SPMenuManagementGlobal {
    #region Constants

    public const string TableName = "SPMenuManagementGlobal";

    public static class Field {
        public const string GUID = "GUID";
        public const string MenuKey = "MenuKey";
        public const string CustomMenuName = "CustomMenuName";
        public const string DefaultVisible = "DefaultVisible";
    }

    /// <summary>
    /// Fields.Length is 4, and the entries match the Field constants one to one.
    /// </summary>
    public static readonly string[] Fields = {
        Field.GUID,
        Field.MenuKey,
        Field.CustomMenuName,
        Field.DefaultVisible
    };

    #endregion
}
