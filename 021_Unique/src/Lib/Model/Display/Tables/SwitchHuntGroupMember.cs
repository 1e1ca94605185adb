/*
 * Maps a SwitchHuntGroupMember row that links a DirectoryHuntGroupGUID to a Member GUID at an
 * integer Position, under a generated key. Each setter marks its own column modified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchHuntGroupMember")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchHuntGroupMember : CairsDBRecord<SwitchHuntGroupMember>
    {
        public SwitchHuntGroupMember()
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

        private System.Guid _DirectoryHuntGroupGUID;
        /// <summary>
        /// Both link columns are non-nullable Guid.
        /// </summary>
        [Column("DirectoryHuntGroupGUID")]
        public System.Guid DirectoryHuntGroupGUID
        {
            get { return _DirectoryHuntGroupGUID; }
            set { _DirectoryHuntGroupGUID = value; MarkColumnModified("DirectoryHuntGroupGUID"); }
        }

        private System.Guid _Member;
        [Column("Member")]
        public System.Guid Member
        {
            get { return _Member; }
            set { _Member = value; MarkColumnModified("Member"); }
        }

        /// <summary>
        /// Position is a plain int. This class does not check that positions within a group are
        /// unique or start from any particular value.
        /// </summary>
        private int _Position;
        [Column("Position")]
        public int Position
        {
            get { return _Position; }
            set { _Position = value; MarkColumnModified("Position"); }
        }
    }
}
