/*
 * Maps a ProfileOrgAssoc row that links one profile GUID to one organization GUID, keyed by its
 * own GUID.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ProfileOrgAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ProfileOrgAssoc : CairsDBRecord<ProfileOrgAssoc>
    {
        /// <summary>
        /// AutoIncrement is false, so the database supplies no key on insert. The constructor
        /// assigns a random GUID instead, and any later assignment replaces it.
        /// </summary>
        public ProfileOrgAssoc()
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
        /// Each setter passes the exact column name to MarkColumnModified.
        /// </summary>
        private System.Guid _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }
    }
}
