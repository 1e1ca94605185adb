/*
 * Names a three-column table, keyed by GUID, that holds a Site and its Site_Path.
 */
namespace Unique.Lib.Model.Constant; 

public static class SitePath {
    #region Constants

    public const string TableName = "SitePath";

    public static class Field {
        public const string GUID = "GUID";
        /// <summary>
        /// Here the member is plain Site, unlike Field._Site in the Site class.
        /// </summary>
        public const string Site = "Site";
        public const string Site_Path = "Site_Path";
    }

    public static readonly string[] Fields = {
        Field.GUID,
        Field.Site,
        Field.Site_Path
    };

    #endregion
}
