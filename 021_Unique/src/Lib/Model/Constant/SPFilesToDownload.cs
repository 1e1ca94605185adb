/*
 * Holds the table name and four column names for a table of stored file records, with each column
 * as a constant and all four collected in declared order.
 */
namespace Unique.Lib.Model.Constant;

public static class SPFilesToDownload {
    #region Constants

    public const string TableName = "SPFilesToDownload";

    public static class Field {
        public const string GUID = "GUID";
        public const string FileName = "FileName";
        public const string Extension = "Extension";
        public const string FileData = "FileData";
    }

    /// <summary>
    /// Fields[0] is "GUID" and Fields[3] is "FileData".
    /// </summary>
    public static readonly string[] Fields = {
        Field.GUID,
        Field.FileName,
        Field.Extension,
        Field.FileData
    };

    #endregion
}
