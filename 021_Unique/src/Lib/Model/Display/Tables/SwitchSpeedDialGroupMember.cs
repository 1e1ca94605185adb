/*
 * Maps one row of SwitchSpeedDialGroupMember, an entry in a speed dial group that holds a
 * Position, a Number and a Name and links to its group through SwitchSpeedDialGroupGUID. The
 * constructor generates the GUID key, and each setter passes its column name to
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchSpeedDialGroupMember")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSpeedDialGroupMember : CairsDBRecord<SwitchSpeedDialGroupMember>
    {
        public SwitchSpeedDialGroupMember()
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

        /// <summary>
        /// The group link is a non-nullable Guid, so unlike the nullable link on
        /// SwitchSpeedDialGroupDataSync it always holds a value.
        /// </summary>
        private System.Guid _SwitchSpeedDialGroupGUID;
        [Column("SwitchSpeedDialGroupGUID")]
        public System.Guid SwitchSpeedDialGroupGUID
        {
            get { return _SwitchSpeedDialGroupGUID; }
            set { _SwitchSpeedDialGroupGUID = value; MarkColumnModified("SwitchSpeedDialGroupGUID"); }
        }

        /// <summary>
        /// Position is a byte, which limits slots to 0 through 255, and nothing here stops two
        /// members of one group from sharing a position.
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

        private string _Name;
        [Column("Name")]
        public string Name
        {
            get { return _Name; }
            set { _Name = value; MarkColumnModified("Name"); }
        }
    }
}
