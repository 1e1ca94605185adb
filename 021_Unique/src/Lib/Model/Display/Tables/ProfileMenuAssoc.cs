/*
 * Maps a ProfileMenuAssoc row that links a profile GUID to a menu key under an integer system ID,
 * with separate Enabled and Visible flags. The constructor issues a random GUID key because the
 * key is not auto-incremented. Each setter reports its column through MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ProfileMenuAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ProfileMenuAssoc : CairsDBRecord<ProfileMenuAssoc>
    {
        public ProfileMenuAssoc()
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
        /// SystemID is an int rather than a GUID, and it shares its name and type with the SystemID
        /// column of ProfileSystemAssoc.
        /// </summary>
        private int _SystemID;
        [Column("SystemID")]
        public int SystemID
        {
            get { return _SystemID; }
            set { _SystemID = value; MarkColumnModified("SystemID"); }
        }

        private string _MenuKey;
        [Column("MenuKey")]
        public string MenuKey
        {
            get { return _MenuKey; }
            set { _MenuKey = value; MarkColumnModified("MenuKey"); }
        }

        /// <summary>
        /// Enabled and Visible are stored separately and both start false on a new instance, so
        /// each one must be set explicitly.
        /// </summary>
        private bool _Enabled;
        [Column("Enabled")]
        public bool Enabled
        {
            get { return _Enabled; }
            set { _Enabled = value; MarkColumnModified("Enabled"); }
        }

        private bool _Visible;
        [Column("Visible")]
        public bool Visible
        {
            get { return _Visible; }
            set { _Visible = value; MarkColumnModified("Visible"); }
        }
    }
}
