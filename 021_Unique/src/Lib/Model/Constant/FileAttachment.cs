/*
 * Names the FileAttachments table and its seven columns as string constants; the table name is
 * plural while the class name is singular.
 */
#region


#endregion

namespace Unique.Lib.Model.Constant
{
    public static class FileAttachment
    {
        public const string TableName = @"FileAttachments";
        public static readonly string[] Fields = new string[] { "GUID", "RelatedRecordGUID", "File_Name", "Original_File_Size", "Compressed_File_Size", "FileBinary", "ExternalPath" };

        public static class Field
        {
            public const string GUID = @"GUID";
            public const string RelatedRecordGUID = @"RelatedRecordGUID";
            public const string File_Name = @"File_Name";
            /// <summary>
            /// Original and compressed sizes are separate columns; nothing here computes one from
            /// the other.
            /// </summary>
            public const string Original_File_Size = @"Original_File_Size";
            public const string Compressed_File_Size = @"Compressed_File_Size";
            public const string FileBinary = @"FileBinary";
            public const string ExternalPath = @"ExternalPath";

        }
    }
}
