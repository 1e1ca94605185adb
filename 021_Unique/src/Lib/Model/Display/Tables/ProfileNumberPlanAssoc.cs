/*
 * Maps a ProfileNumberPlanAssoc row that links one profile GUID to one number plan GUID under its
 * own GUID key.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ProfileNumberPlanAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ProfileNumberPlanAssoc : CairsDBRecord<ProfileNumberPlanAssoc>
    {
        /// <summary>
        /// The key is not auto-incremented, so the constructor creates it on the client side.
        /// Because it goes through the setter, it is also reported by MarkColumnModified.
        /// </summary>
        public ProfileNumberPlanAssoc()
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

        private System.Guid _ProfileGUID;
        [Column("ProfileGUID")]
        public System.Guid ProfileGUID
        {
            get { return _ProfileGUID; }
            set { _ProfileGUID = value; MarkColumnModified("ProfileGUID"); }
        }

        /// <summary>
        /// This stays at the default Guid value until assigned, because the constructor sets only
        /// GUID.
        /// </summary>
        private System.Guid _NumberPlanGUID;
        [Column("NumberPlanGUID")]
        public System.Guid NumberPlanGUID
        {
            get { return _NumberPlanGUID; }
            set { _NumberPlanGUID = value; MarkColumnModified("NumberPlanGUID"); }
        }
    }
}
