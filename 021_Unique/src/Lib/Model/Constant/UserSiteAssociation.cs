/*
 * Declares the UserSiteAssociation name string and three field names, GUID, UserGUID and SiteGUID,
 * both as Field constants and in that order in Fields.
 */
namespace Unique.Lib.Model.Constant
{
    public static class UserSiteAssociation
    {
        public const string TableName = "UserSiteAssociation";

        public static readonly string[] Fields =
        {
            Field.GUID,
            Field.UserGUID,
            Field.SiteGUID
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string UserGUID = "UserGUID";
            public const string SiteGUID = "SiteGUID";
        }
    }
}
