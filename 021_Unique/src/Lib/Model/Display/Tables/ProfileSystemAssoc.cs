/*
 * Maps a ProfileSystemAssoc row that links one profile GUID to an integer system ID, keyed by its
 * own random GUID.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ProfileSystemAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ProfileSystemAssoc : CairsDBRecord<ProfileSystemAssoc>
    {
        /// <summary>
        /// Setting the key through the property reports it to MarkColumnModified, in the same way
        /// every other setter here reports its column.
        /// </summary>
        public ProfileSystemAssoc()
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
        /// int is not nullable, so SystemID starts at zero until it is assigned.
        /// </summary>
        private int _SystemID;
        [Column("SystemID")]
        public int SystemID
        {
            get { return _SystemID; }
            set { _SystemID = value; MarkColumnModified("SystemID"); }
        }
    }
}
