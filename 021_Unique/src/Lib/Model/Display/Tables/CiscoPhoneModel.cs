/*
 * Maps a CiscoPhoneModel row: a GUID key created in the constructor because the key is not
 * auto-incremented, plus the model name and a non-nullable SwitchGuid.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoPhoneModel")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoPhoneModel : CairsDBRecord<CiscoPhoneModel>
    {
        public CiscoPhoneModel()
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

        private string _Phone_Model_Name;
        [Column("Phone_Model_Name")]
        public string Phone_Model_Name
        {
            get { return _Phone_Model_Name; }
            set { _Phone_Model_Name = value; MarkColumnModified("Phone_Model_Name"); }
        }

        private System.Guid _SwitchGuid;
        /// <summary>
        /// The column string here is SwitchGuid, not the SwitchGUID spelling used in other tables,
        /// and the setter passes the same spelling. A rename must change the attribute and the
        /// setter string together.
        /// </summary>
        [Column("SwitchGuid")]
        public System.Guid SwitchGuid
        {
            get { return _SwitchGuid; }
            set { _SwitchGuid = value; MarkColumnModified("SwitchGuid"); }
        }
    }
}
