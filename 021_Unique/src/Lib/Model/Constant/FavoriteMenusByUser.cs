/*
 * Names the FavoriteMenusByUser table and its three columns, GUID, UserGUID and MenuKey, as string
 * constants in the same order in Fields and Field.
 */
#region


#endregion

namespace Unique.Lib.Model.Constant
{
    public static class FavoriteMenusByUser
    {
        public const string TableName = @"FavoriteMenusByUser";
        public static readonly string[] Fields = new string[] { "GUID", "UserGUID", "MenuKey" };

        public static class Field
        {
            public const string GUID = @"GUID";
            public const string UserGUID = @"UserGUID";
            public const string MenuKey = @"MenuKey";

        }
    }
}
