/*
 * Maps a row of the Profile_Work_Center_Association table, which links one profile GUID to one
 * work center GUID under a separate GUID key.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("Profile_Work_Center_Association")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ProfileWorkCenterAssoc : CairsDBRecord<ProfileWorkCenterAssoc>
    {
        /// <summary>
        /// The constructor creates the key, since AutoIncrement is false and the database does not
        /// supply one.
        /// </summary>
        public ProfileWorkCenterAssoc()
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

        private System.Guid _WorkCenterGUID;
        [Column("WorkCenterGUID")]
        public System.Guid WorkCenterGUID
        {
            get { return _WorkCenterGUID; }
            set { _WorkCenterGUID = value; MarkColumnModified("WorkCenterGUID"); }
        }
    }
}
