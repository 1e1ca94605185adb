/*
 * Maps a CiscoPhoneTemplate row with the same shape as CiscoPhoneModel: a constructor-made GUID
 * key, a name string and a non-nullable SwitchGuid.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoPhoneTemplate")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoPhoneTemplate : CairsDBRecord<CiscoPhoneTemplate>
    {
        public CiscoPhoneTemplate()
        {
            // Assigning a different GUID later, for example one read from the table, replaces this
            // value and marks the key column again.
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Phone_Template_Name;
        [Column("Phone_Template_Name")]
        public string Phone_Template_Name
        {
            get { return _Phone_Template_Name; }
            set { _Phone_Template_Name = value; MarkColumnModified("Phone_Template_Name"); }
        }

        private System.Guid _SwitchGuid;
        [Column("SwitchGuid")]
        public System.Guid SwitchGuid
        {
            get { return _SwitchGuid; }
            set { _SwitchGuid = value; MarkColumnModified("SwitchGuid"); }
        }
    }
}
