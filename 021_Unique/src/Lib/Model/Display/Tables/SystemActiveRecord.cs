/*
 * Maps a SystemActiveRecord row that holds only its GUID key. The constructor fills the key with a
 * new value because AutoIncrement is false, and the setter flags it through MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SystemActiveRecord")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SystemActiveRecord : CairsDBRecord<SystemActiveRecord>
    {
        public SystemActiveRecord()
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
    }
}
