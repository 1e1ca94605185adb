/*
 * Maps a row of the Profile_Switch_Associations table, whose name differs from the class name.
 * Each row links a profile GUID to a switch GUID and carries a Grant_SMA_Permission flag.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("Profile_Switch_Associations")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ProfileSwitchAssoc : CairsDBRecord<ProfileSwitchAssoc>
    {
        /// <summary>
        /// The key is not auto-incremented, so a random GUID is created here and reported as
        /// modified through the setter.
        /// </summary>
        public ProfileSwitchAssoc()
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

        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        /// <summary>
        /// This flag starts false on a new instance. The column name keeps its underscores and
        /// capitals, and the string passed to MarkColumnModified must match it exactly.
        /// </summary>
        private bool _Grant_SMA_Permission;
        [Column("Grant_SMA_Permission")]
        public bool Grant_SMA_Permission
        {
            get { return _Grant_SMA_Permission; }
            set { _Grant_SMA_Permission = value; MarkColumnModified("Grant_SMA_Permission"); }
        }
    }
}
