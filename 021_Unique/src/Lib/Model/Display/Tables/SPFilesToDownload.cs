using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SPFilesToDownload")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SPFilesToDownload : CairsDBRecord<SPFilesToDownload>
    {
        public SPFilesToDownload()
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

        private string _FileName;
        [Column("FileName")]
        public string FileName
        {
            get { return _FileName; }
            set { _FileName = value; MarkColumnModified("FileName"); }
        }

        private string _Extension;
        [Column("Extension")]
        public string Extension
        {
            get { return _Extension; }
            set { _Extension = value; MarkColumnModified("Extension"); }
        }

        /// <summary>
        /// The getter returns the stored array itself, so writing into its elements changes the
        /// record without calling MarkColumnModified. Assigning a new array goes through the setter
        /// and is marked.
        /// </summary>
        private byte[] _FileData;
        [Column("FileData")]
        public byte[] FileData
        {
            get { return _FileData; }
            set { _FileData = value; MarkColumnModified("FileData"); }
        }
    }
}
