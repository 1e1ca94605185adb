/*
 * Maps a row of the CiscoMobilityUserId table: a generated GUID key, the owning SwitchGUID and one
 * mobility user id held as a string. Each setter reports its column to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoMobilityUserId")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoMobilityUserId : CairsDBRecord<CiscoMobilityUserId>
    {
        public CiscoMobilityUserId()
        {
            // GUID has AutoIncrement turned off, so the key comes from Guid.NewGuid here and is
            // marked modified through the setter.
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

        private string _Mobility_User_Id;
        [Column("Mobility_User_Id")]
        public string Mobility_User_Id
        {
            get { return _Mobility_User_Id; }
            set { _Mobility_User_Id = value; MarkColumnModified("Mobility_User_Id"); }
        }
    }
}
