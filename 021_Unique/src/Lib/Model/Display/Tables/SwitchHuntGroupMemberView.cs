/*
 * Carries rows of SwitchHuntGroupMemberView: a GUID, a DirectoryHuntGroupGUID, a
 * DirectoryLineGUID, an integer Position and a Hunt_Group_Member string. Setters pass the column
 * name to MarkColumnModified as in the table classes.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// There is no PrimaryKey attribute and no constructor, so GUID is not generated and stays
    /// unset until it is assigned or loaded, and no key column is declared for this class.
    /// </summary>
    [Serializable]
    [TableName("SwitchHuntGroupMemberView")]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchHuntGroupMemberView : CairsDBRecord<SwitchHuntGroupMemberView>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _DirectoryHuntGroupGUID;
        [Column("DirectoryHuntGroupGUID")]
        public System.Guid DirectoryHuntGroupGUID
        {
            get { return _DirectoryHuntGroupGUID; }
            set { _DirectoryHuntGroupGUID = value; MarkColumnModified("DirectoryHuntGroupGUID"); }
        }

        private System.Guid _DirectoryLineGUID;
        [Column("DirectoryLineGUID")]
        public System.Guid DirectoryLineGUID
        {
            get { return _DirectoryLineGUID; }
            set { _DirectoryLineGUID = value; MarkColumnModified("DirectoryLineGUID"); }
        }

        private int _Position;
        [Column("Position")]
        public int Position
        {
            get { return _Position; }
            set { _Position = value; MarkColumnModified("Position"); }
        }

        /// <summary>
        /// Hunt_Group_Member is text here, whereas SwitchHuntGroupMember stores a Member GUID.
        /// </summary>
        private string _Hunt_Group_Member;
        [Column("Hunt_Group_Member")]
        public string Hunt_Group_Member
        {
            get { return _Hunt_Group_Member; }
            set { _Hunt_Group_Member = value; MarkColumnModified("Hunt_Group_Member"); }
        }
    }
}
