/*
 * Maps OfficeHuntGroupMemberView rows: the member GUID, its group, the directory line GUIDs for
 * the number and the forward number, the position, and Number and Forward_Number as strings. No
 * primary key is declared and no constructor sets GUID, so a new instance keeps the default Guid
 * until it is assigned. Each setter stores the value and marks the column through
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("OfficeHuntGroupMemberView")]
    [ExplicitColumns]
    [DisplayModel]
    public class OfficeHuntGroupMemberView : CairsDBRecord<OfficeHuntGroupMemberView>
    {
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
        /// The line references here are Guid columns with their own names, while Number and
        /// Forward_Number below are strings. This differs from OfficeHuntGroupMember, where those
        /// two names are Guid columns.
        /// </summary>
        private System.Guid _NumberDirectoryLineGUID;
        [Column("NumberDirectoryLineGUID")]
        public System.Guid NumberDirectoryLineGUID
        {
            get { return _NumberDirectoryLineGUID; }
            set { _NumberDirectoryLineGUID = value; MarkColumnModified("NumberDirectoryLineGUID"); }
        }

        private System.Guid _ForwardNumberDirectoryLineGUID;
        [Column("ForwardNumberDirectoryLineGUID")]
        public System.Guid ForwardNumberDirectoryLineGUID
        {
            get { return _ForwardNumberDirectoryLineGUID; }
            set { _ForwardNumberDirectoryLineGUID = value; MarkColumnModified("ForwardNumberDirectoryLineGUID"); }
        }

        private int _Position;
        [Column("Position")]
        public int Position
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

        private string _Forward_Number;
        [Column("Forward_Number")]
        public string Forward_Number
        {
            get { return _Forward_Number; }
            set { _Forward_Number = value; MarkColumnModified("Forward_Number"); }
        }
    }
}
