/*
 * Carries rows of SwitchHuntGroupView: a GUID, a SwitchGUID, a DirectoryLineGUID, a
 * NumberPlanListingGUID and a Hunt_Group_Member string. Each setter reports its column to the
 * CairsDBRecord base.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// This class declares no primary key and has no constructor, so unlike SwitchHuntGroup it
    /// never creates a GUID of its own.
    /// </summary>
    [Serializable]
    [TableName("SwitchHuntGroupView")]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchHuntGroupView : CairsDBRecord<SwitchHuntGroupView>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private System.Guid _DirectoryLineGUID;
        [Column("DirectoryLineGUID")]
        public System.Guid DirectoryLineGUID
        {
            get { return _DirectoryLineGUID; }
            set { _DirectoryLineGUID = value; MarkColumnModified("DirectoryLineGUID"); }
        }

        /// <summary>
        /// NumberPlanListingGUID is a non-nullable Guid, so this class cannot represent a row in
        /// which that column is null.
        /// </summary>
        private System.Guid _NumberPlanListingGUID;
        [Column("NumberPlanListingGUID")]
        public System.Guid NumberPlanListingGUID
        {
            get { return _NumberPlanListingGUID; }
            set { _NumberPlanListingGUID = value; MarkColumnModified("NumberPlanListingGUID"); }
        }

        private string _Hunt_Group_Member;
        [Column("Hunt_Group_Member")]
        public string Hunt_Group_Member
        {
            get { return _Hunt_Group_Member; }
            set { _Hunt_Group_Member = value; MarkColumnModified("Hunt_Group_Member"); }
        }
    }
}
