/*
 * Declares the UserSettingsFavoritesItem name string, an eight-entry Fields array and nested Field
 * constants; the class and TableName share the same text, and each Field value equals its
 * identifier.
 */
namespace Unique.Lib.Model.Constant
{
    public static class UserSettingsFavoritesItem
    {
        public const string TableName = "UserSettingsFavoritesItem";

        /// <summary>
        /// Order matches Field declaration order, so Fields[4] is Left_Position and Fields[5] is
        /// Top_Position.
        /// </summary>
        public static readonly string[] Fields =
        {
            Field.GUID,
            Field.UserGUID,
            Field.Shortcut_Type,
            Field.Caption,
            Field.Left_Position,
            Field.Top_Position,
            Field.Target,
            Field.Notes
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string UserGUID = "UserGUID";
            public const string Shortcut_Type = "Shortcut_Type";
            public const string Caption = "Caption";
            public const string Left_Position = "Left_Position";
            public const string Top_Position = "Top_Position";
            public const string Target = "Target";
            public const string Notes = "Notes";
        }
    }
}
