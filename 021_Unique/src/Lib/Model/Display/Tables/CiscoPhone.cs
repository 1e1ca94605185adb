using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoPhone")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoPhone : CairsDBRecord<CiscoPhone>
    {
        public CiscoPhone()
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

        private byte _Publishing;
        [Column("Publishing")]
        public byte Publishing
        {
            get { return _Publishing; }
            set { _Publishing = value; MarkColumnModified("Publishing"); }
        }

        private int _Button_Number;
        [Column("Button_Number")]
        public int Button_Number
        {
            get { return _Button_Number; }
            set { _Button_Number = value; MarkColumnModified("Button_Number"); }
        }

        private System.Guid _CiscoPhoneGUID;
        [Column("CiscoPhoneGUID")]
        public System.Guid CiscoPhoneGUID
        {
            get { return _CiscoPhoneGUID; }
            set { _CiscoPhoneGUID = value; MarkColumnModified("CiscoPhoneGUID"); }
        }

        private System.Guid _CiscoDirectoryGUID;
        [Column("CiscoDirectoryGUID")]
        public System.Guid CiscoDirectoryGUID
        {
            get { return _CiscoDirectoryGUID; }
            set { _CiscoDirectoryGUID = value; MarkColumnModified("CiscoDirectoryGUID"); }
        }

        private bool _Unassigned;
        [Column("Unassigned")]
        public bool Unassigned
        {
            get { return _Unassigned; }
            set { _Unassigned = value; MarkColumnModified("Unassigned"); }
        }
    }
}
