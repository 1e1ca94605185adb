/*
 * Names a five-column file-record table whose first four columns equal those of SPFilesToDownload,
 * followed by PackageGUID.
 */
namespace Unique.Lib.Model.Constant;

public static class SPSRFile {
    #region Constants

    /// <summary>
    /// Unlike the class name, the value is plural: "SPSRFiles".
    /// </summary>
    public const string TableName = "SPSRFiles";

    public static class Field {
        public const string GUID = "GUID";
        public const string FileName = "FileName";
        public const string Extension = "Extension";
        public const string FileData = "FileData";
        public const string PackageGUID = "PackageGUID";
    }

    public static readonly string[] Fields = {
        Field.GUID,
        Field.FileName,
        Field.Extension,
        Field.FileData,
        Field.PackageGUID
    };

    #endregion
}
