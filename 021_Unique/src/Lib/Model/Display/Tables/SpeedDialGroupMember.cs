/*
 * Maps one SpeedDialGroupMember row, which ties a number at a given position to its group through
 * SpeedDialGroupGUID. The constructor draws a new GUID for each instance because the key is not
 * auto-incremented, and the setter passes that assignment to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SpeedDialGroupMember")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SpeedDialGroupMember : CairsDBRecord<SpeedDialGroupMember>
    {
        public SpeedDialGroupMember()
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

        private System.Guid _SpeedDialGroupGUID;
        [Column("SpeedDialGroupGUID")]
        public System.Guid SpeedDialGroupGUID
        {
            get { return _SpeedDialGroupGUID; }
            set { _SpeedDialGroupGUID = value; MarkColumnModified("SpeedDialGroupGUID"); }
        }

        /// <summary>
        /// A byte, so positions run from 0 to 255. Nothing here checks for two members sharing a
        /// position in the same group.
        /// </summary>
        private byte _Position;
        [Column("Position")]
        public byte Position
        {
            get { return _Position; }
            set { _Position = value; MarkColumnModified("Position"); }
        }

        private string _Number;
        [Column("Number")]
        public string Number
        {
            get { return _Number; }
            set { _Number = value; MarkColumnModified("Number"); }
        }
    }
}
