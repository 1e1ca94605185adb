/*
 * Maps a SwitchPortCaptureMain row, keyed by SwitchGUID, that also carries a GUID and a
 * RequestGUID column.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchPortCaptureMain")]
    [PrimaryKey("SwitchGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchPortCaptureMain : CairsDBRecord<SwitchPortCaptureMain>
    {
        /// <summary>
        /// Seeds the key SwitchGUID with a random value, which stays until SwitchGUID is assigned.
        /// GUID and RequestGUID start as Guid.Empty.
        /// </summary>
        public SwitchPortCaptureMain()
        {
            SwitchGUID = Guid.NewGuid();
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

        private System.Guid _RequestGUID;
        [Column("RequestGUID")]
        public System.Guid RequestGUID
        {
            get { return _RequestGUID; }
            set { _RequestGUID = value; MarkColumnModified("RequestGUID"); }
        }
    }
}
