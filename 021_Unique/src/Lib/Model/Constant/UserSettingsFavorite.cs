/*
 * Declares the UserSettingsFavorites name string, a Fields array of its four field names in order,
 * and matching Field constants whose values equal their identifiers.
 */
namespace Unique.Lib.Model.Constant
{
    public static class UserSettingsFavorite
    {
        public const string TableName = "UserSettingsFavorites";

        public static readonly string[] Fields =
        {
            Field.GUID,
            Field.UserGUID,
            Field.View_Style,
            Field.Arrangement_Method
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string UserGUID = "UserGUID";
            public const string View_Style = "View_Style";
            public const string Arrangement_Method = "Arrangement_Method";
        }
    }
}
