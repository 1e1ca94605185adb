/*
 * Maps a FormLayoutAdmin row that stores layout bytes in Data under a FormLayoutKey and an int
 * Version. The GUID key is created in the constructor, and each setter reports its column name to
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("FormLayoutAdmin")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class FormLayoutAdmin : CairsDBRecord<FormLayoutAdmin>
    {
        public FormLayoutAdmin()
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

        private string _FormLayoutKey;
        [Column("FormLayoutKey")]
        public string FormLayoutKey
        {
            get { return _FormLayoutKey; }
            set { _FormLayoutKey = value; MarkColumnModified("FormLayoutKey"); }
        }

        private int _Version;
        [Column("Version")]
        public int Version
        {
            get { return _Version; }
            set { _Version = value; MarkColumnModified("Version"); }
        }

        /// <summary>
        /// Data keeps the assigned array itself, so editing its bytes in place is not reported to
        /// MarkColumnModified. Assign a new array to have the change recorded.
        /// </summary>
        private byte[] _Data;
        [Column("Data")]
        public byte[] Data
        {
            get { return _Data; }
            set { _Data = value; MarkColumnModified("Data"); }
        }
    }
}
