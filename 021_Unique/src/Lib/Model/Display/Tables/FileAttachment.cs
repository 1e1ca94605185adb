/*
 * Maps a FileAttachments row that ties a file to another record through RelatedRecordGUID. The row
 * holds the file name, original and compressed sizes, FileBinary and ExternalPath. The GUID key is
 * created in the constructor, and each setter reports its column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("FileAttachments")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class FileAttachment : CairsDBRecord<FileAttachment>
    {
        public FileAttachment()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _RelatedRecordGUID;
        [Column("RelatedRecordGUID")]
        public System.Guid RelatedRecordGUID
        {
            get { return _RelatedRecordGUID; }
            set { _RelatedRecordGUID = value; MarkColumnModified("RelatedRecordGUID"); }
        }

        private string _File_Name;
        [Column("File_Name")]
        public string File_Name
        {
            get { return _File_Name; }
            set { _File_Name = value; MarkColumnModified("File_Name"); }
        }

        /// <summary>
        /// Both sizes are int, so the largest size they can record is 2,147,483,647. This class
        /// does not compute either size from FileBinary, so callers must set them.
        /// </summary>
        private int _Original_File_Size;
        [Column("Original_File_Size")]
        public int Original_File_Size
        {
            get { return _Original_File_Size; }
            set { _Original_File_Size = value; MarkColumnModified("Original_File_Size"); }
        }

        private int _Compressed_File_Size;
        [Column("Compressed_File_Size")]
        public int Compressed_File_Size
        {
            get { return _Compressed_File_Size; }
            set { _Compressed_File_Size = value; MarkColumnModified("Compressed_File_Size"); }
        }

        /// <summary>
        /// The setter keeps the caller's array reference. Writing into that array later changes
        /// this record's bytes without another MarkColumnModified call, so assign a new array when
        /// the change needs to be reported.
        /// </summary>
        private byte[] _FileBinary;
        [Column("FileBinary")]
        public byte[] FileBinary
        {
            get { return _FileBinary; }
            set { _FileBinary = value; MarkColumnModified("FileBinary"); }
        }

        private string _ExternalPath;
        [Column("ExternalPath")]
        public string ExternalPath
        {
            get { return _ExternalPath; }
            set { _ExternalPath = value; MarkColumnModified("ExternalPath"); }
        }
    }
}
