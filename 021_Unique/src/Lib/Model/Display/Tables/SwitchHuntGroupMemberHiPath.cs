/*
 * Maps a SwitchHuntGroupMemberHiPath row that ties a SwitchHuntGroupGUID to a DirectoryLineGUID
 * under its own generated key. Each setter reports its column to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchHuntGroupMemberHiPath")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchHuntGroupMemberHiPath : CairsDBRecord<SwitchHuntGroupMemberHiPath>
    {
        /// <summary>
        /// A fresh Guid is assigned because the key is not generated by the database.
        /// </summary>
        public SwitchHuntGroupMemberHiPath()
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

        /// <summary>
        /// These link columns are non-nullable here, while the same-named columns in
        /// SwitchHuntGroupMemberDataSyncHiPath are Guid?. Copying from that class therefore needs
        /// an explicit null check or .Value.
        /// </summary>
        private System.Guid _SwitchHuntGroupGUID;
        [Column("SwitchHuntGroupGUID")]
        public System.Guid SwitchHuntGroupGUID
        {
            get { return _SwitchHuntGroupGUID; }
            set { _SwitchHuntGroupGUID = value; MarkColumnModified("SwitchHuntGroupGUID"); }
        }

        private System.Guid _DirectoryLineGUID;
        [Column("DirectoryLineGUID")]
        public System.Guid DirectoryLineGUID
        {
            get { return _DirectoryLineGUID; }
            set { _DirectoryLineGUID = value; MarkColumnModified("DirectoryLineGUID"); }
        }
    }
}
