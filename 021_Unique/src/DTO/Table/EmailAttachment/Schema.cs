/*
 * Describes the email attachment table in three matching forms: constant names in SchemaDef,
 * prefixable names in SchemaName, and the DTOBasic row. Each attachment is keyed by GUID and
 * refers to an email log entry through EmailLogGuid. It stores its content as a byte array beside
 * the file name and a nullable size.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.EmailAttachment
{
    /// <summary>
    /// Values are database spellings; "File_Name" and "File_Size" carry underscores, while
    /// "EmailLogGuid" and "AttachmentBytes" do not.
    /// </summary>
    public class SchemaDef //nice to use
    {
        public const string TableOrViewName = "EmailAttachment";
		public const string FdGUID = "GUID";
		public const string FdEmailLogGuid = "EmailLogGuid";
		public const string FdFileName = "File_Name";
		public const string FdAttachmentBytes = "AttachmentBytes";
		public const string FdFileSize = "File_Size";
    }

    
    /// <summary>
    /// With includeTableName true, each Fn method prefixes "EmailAttachment.", so FnFileName(true)
    /// gives "EmailAttachment.File_Name".
    /// </summary>
    public class SchemaName
    {
        
        public string TableOrViewName()
        {
            return "EmailAttachment";
        }
        
        public string FnGUID(bool includeTableName=false)
        {
            string fieldName="GUID";
            if (includeTableName)
            {
                fieldName = "EmailAttachment." + fieldName;
            }
            return fieldName;
        }
        public string FnEmailLogGuid(bool includeTableName=false)
        {
            string fieldName="EmailLogGuid";
            if (includeTableName)
            {
                fieldName = "EmailAttachment." + fieldName;
            }
            return fieldName;
        }
        public string FnFileName(bool includeTableName=false)
        {
            string fieldName="File_Name";
            if (includeTableName)
            {
                fieldName = "EmailAttachment." + fieldName;
            }
            return fieldName;
        }
        public string FnAttachmentBytes(bool includeTableName=false)
        {
            string fieldName="AttachmentBytes";
            if (includeTableName)
            {
                fieldName = "EmailAttachment." + fieldName;
            }
            return fieldName;
        }
        public string FnFileSize(bool includeTableName=false)
        {
            string fieldName="File_Size";
            if (includeTableName)
            {
                fieldName = "EmailAttachment." + fieldName;
            }
            return fieldName;
        }
    }


    /// <summary>
    /// One attachment row. Each property's two Column attributes carry the same name and must match
    /// SchemaDef.
    /// </summary>
    [Serializable]
    [TableOrView("EmailAttachment")]
    [TableName("EmailAttachment")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
	public class DTOBasic:IDTOBase,GUIDField
	{
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("EmailLogGuid")]
        [Unique.Lib.NPoco.Column("EmailLogGuid")]
        public Guid EmailLogGuid { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("File_Name")]
        [Unique.Lib.NPoco.Column("File_Name")]
        public string FileName { get; set; }

        /// <summary>
        /// Holds the whole attachment content in memory as one array.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("AttachmentBytes")]
        [Unique.Lib.NPoco.Column("AttachmentBytes")]
        public byte[] AttachmentBytes { get; set; }

        /// <summary>
        /// Nullable long, so a size can be absent (null), which is distinct from a stored 0.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("File_Size")]
        [Unique.Lib.NPoco.Column("File_Size")]
        public long? FileSize { get; set; }

		/// <summary>
		/// Shallow copy made by MemberwiseClone. The copy shares the same AttachmentBytes array, so
		/// writing into that array through either object changes both; assigning a new array to one
		/// of them does not.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)MemberwiseClone();
		}
	}
}
