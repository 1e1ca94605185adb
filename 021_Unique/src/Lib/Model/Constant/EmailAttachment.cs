/*
 * Names the fields of an email attachment: its GUID, the owning log entry's EmailLogGuid, file
 * name, raw bytes and size. Fields lists all five in declaration order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class EmailAttachment
    {
        public const string TableName = "EmailAttachment";

        /// <summary>
        /// AttachmentBytes sits between File_Name and File_Size, following the Field declarations.
        /// </summary>
        public static readonly string[] Fields = { 
            Field.GUID, 
            Field.EmailLogGuid, 
            Field.File_Name, 
            Field.AttachmentBytes, 
            Field.File_Size 
        };

        public static class Field
        {
            public const string GUID = "GUID";
            /// <summary>
            /// Written with "Guid" rather than "GUID". EmailAttachmentCount uses this exact
            /// spelling too.
            /// </summary>
            public const string EmailLogGuid = "EmailLogGuid";
            public const string File_Name = "File_Name";
            public const string AttachmentBytes = "AttachmentBytes";
            public const string File_Size = "File_Size";
        }
    }
}
