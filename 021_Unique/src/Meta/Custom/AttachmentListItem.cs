// The AttachmentListItem of NotesCommon.cs, built from here while that file is left out of the
// build (see CompileRemove.Services.props); remove this file when NotesCommon.cs compiles.
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using DTOReflection = Unique.Utilities.DTO.Reflection;

namespace Unique.Meta.Custom
{
    /// <summary>
    /// A file attached to a record as it is listed: the FileAttachments row without its file
    /// contents, which are loaded by GUID only when the file is opened.
    /// </summary>
    [Serializable]
    [DTOReflection.TableOrView("FileAttachments")]
    [TableName("FileAttachments")]
    [PrimaryKey("GUID")]
    [ExplicitColumns]
    public class AttachmentListItem : IDTOBase, GUIDField
    {
        [DTOReflection.PrimaryKey]
        [DTOReflection.Column("GUID")]
        [Column("GUID")]
        public Guid GUID { get; set; }

        [DTOReflection.Column("File_Name")]
        [Column("File_Name")]
        public string FileName { get; set; }

        [DTOReflection.Column("Original_File_Size")]
        [Column("Original_File_Size")]
        public int OriginalFileSize { get; set; }

        [DTOReflection.Column("ExternalPath")]
        [Column("ExternalPath")]
        public string ExternalPath { get; set; }

        public AttachmentListItem Copy()
        {
            return (AttachmentListItem)this.MemberwiseClone();
        }
    }
}
