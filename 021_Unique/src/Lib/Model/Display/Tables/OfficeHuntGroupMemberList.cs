/*
 * Maps OfficeHuntGroupMemberList rows: a GUID, the member's Number and Forward_Number as Guid
 * values, and the group's Office_Hunt_Name. No primary key is declared and no constructor sets
 * GUID. Setters report changes to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("OfficeHuntGroupMemberList")]
    [ExplicitColumns]
    [DisplayModel]
    public class OfficeHuntGroupMemberList : CairsDBRecord<OfficeHuntGroupMemberList>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// The Guid type matches OfficeHuntGroupMember, not the string columns of the same name in
        /// OfficeHuntGroupMemberView.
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

        private string _Office_Hunt_Name;
        [Column("Office_Hunt_Name")]
        public string Office_Hunt_Name
        {
            get { return _Office_Hunt_Name; }
            set { _Office_Hunt_Name = value; MarkColumnModified("Office_Hunt_Name"); }
        }
    }
}
