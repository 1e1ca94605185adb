/*
 * Names a six-column table of site details with a Site_Name, a Site_Path, the level and code, and
 * a ParentGUID.
 */
namespace Unique.Lib.Model.Constant;

public static class SiteInfoWithPath {
    #region Constants

    public const string TableName = "SiteInfoWithPath";

    public static class Field {
        public const string GUID = "GUID";
        /// <summary>
        /// Here the site name column is "Site_Name", while the Site class uses the column "Site".
        /// </summary>
        public const string Site_Name = "Site_Name";
        public const string Site_Path = "Site_Path";
        public const string Site_Level = "Site_Level";
        public const string Site_Code = "Site_Code";
        public const string ParentGUID = "ParentGUID";
    }

    /// <summary>
    /// Six entries, in declared order.
    /// </summary>
    public static readonly string[] Fields = {
        Field.GUID,
        Field.Site_Name,
        Field.Site_Path,
        Field.Site_Level,
        Field.Site_Code,
        Field.ParentGUID
    };

    #endregion
}
