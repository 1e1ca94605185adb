using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("FileAttachments")]
    [ExplicitColumns]
    [DisplayModel]
    public class FileAttachment : CairsDBRecord<FileAttachment>
    {
        private string _File_Name;
        [Column("File_Name")]
        public string File_Name
        {
            get { return _File_Name; }
            set { _File_Name = value; MarkColumnModified("File_Name"); }
        }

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
    }
}
