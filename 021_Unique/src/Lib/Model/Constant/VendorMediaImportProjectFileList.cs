/*
 * Holds the VendorMediaImportProjectFileList table name and its three columns, ProjectGUID,
 * GroupGUID and FileGUID, as an array and as Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class VendorMediaImportProjectFileList
    {
        public const string TableName = "VendorMediaImportProjectFileList";

        public static readonly string[] Fields = new string[] { "ProjectGUID", "GroupGUID", "FileGUID" };

        public static class Field
        {
            public const string ProjectGUID = "ProjectGUID";
            public const string GroupGUID = "GroupGUID";
            public const string FileGUID = "FileGUID";
        }
    }
}
