/*
 * Maps OfficeHuntGroupMember rows. Each row has its own generated GUID key, the group GUID, a
 * number, a forward number and a position. Every setter marks its column through
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("OfficeHuntGroupMember")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class OfficeHuntGroupMember : CairsDBRecord<OfficeHuntGroupMember>
    {
        public OfficeHuntGroupMember()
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

        private System.Guid _OfficeHuntGroupGUID;
        [Column("OfficeHuntGroupGUID")]
        public System.Guid OfficeHuntGroupGUID
        {
            get { return _OfficeHuntGroupGUID; }
            set { _OfficeHuntGroupGUID = value; MarkColumnModified("OfficeHuntGroupGUID"); }
        }

        /// <summary>
        /// Number and Forward_Number are typed Guid here, not strings, while
        /// OfficeHuntGroupMemberView maps columns of the same names as string.
        /// </summary>
        private System.Guid _Number;
        [Column("Number")]
        public System.Guid Number
        {
            get { return _Number; }
            set { _Number = value; MarkColumnModified("Number"); }
        }

        private System.Guid _Forward_Number;
        [Column("Forward_Number")]
        public System.Guid Forward_Number
        {
            get { return _Forward_Number; }
            set { _Forward_Number = value; MarkColumnModified("Forward_Number"); }
        }

        /// <summary>
        /// A plain int with no range or uniqueness check here, so two members may share a position.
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
