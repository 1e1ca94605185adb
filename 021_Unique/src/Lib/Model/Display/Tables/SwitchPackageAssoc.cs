/*
 * Maps a SwitchPackageAssoc row that links a SwitchGUID to a Package_GUID under its own GUID key.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchPackageAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchPackageAssoc : CairsDBRecord<SwitchPackageAssoc>
    {
        /// <summary>
        /// Assigns a fresh random key through the setter, so "GUID" is passed to MarkColumnModified
        /// from construction. To address an existing row, the caller assigns its GUID afterwards.
        /// </summary>
        public SwitchPackageAssoc()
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

        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private System.Guid _Package_GUID;
        [Column("Package_GUID")]
        public System.Guid Package_GUID
        {
            get { return _Package_GUID; }
            set { _Package_GUID = value; MarkColumnModified("Package_GUID"); }
        }
    }
}
