/*
 * Names a table of logo file records and its five columns, and Fields repeats the Field constants
 * in their declared order.
 */
namespace Unique.Lib.Model.Constant;

public static class SPLogo {
    #region Constants

    /// <summary>
    /// The value is plural, "SPLogos", while the class name is singular, so search by this string
    /// to find the table.
    /// </summary>
    public const string TableName = "SPLogos";

    public static class Field {
        public const string GUID = "GUID";
        public const string FileName = "FileName";
        public const string Extension = "Extension";
        public const string FileData = "FileData";
        public const string Selected = "Selected";
    }

    public static readonly string[] Fields = {
        Field.GUID,
        Field.FileName,
        Field.Extension,
        Field.FileData,
        Field.Selected
    };

    #endregion
}
