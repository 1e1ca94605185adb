/*
 * Maps one row of the CiscoCommonPhoneProfile table in the same shape as the device configuration
 * record. It has a self-made GUID key, a SwitchGUID and one text column, and each setter reports
 * its column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoCommonPhoneProfile")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoCommonPhoneProfile : CairsDBRecord<CiscoCommonPhoneProfile>
    {
        public CiscoCommonPhoneProfile()
        {
            // Each instance gets a new Guid. Because the setter runs, the key is flagged as
            // modified before any other property is set.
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

        private string _Common_Phone_Profile;
        [Column("Common_Phone_Profile")]
        public string Common_Phone_Profile
        {
            get { return _Common_Phone_Profile; }
            set { _Common_Phone_Profile = value; MarkColumnModified("Common_Phone_Profile"); }
        }
    }
}
