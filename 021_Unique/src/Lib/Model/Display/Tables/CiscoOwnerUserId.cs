/*
 * Maps one row of the CiscoOwnerUserId table onto an object. Every property stores its value in a
 * private field and then passes its column name to MarkColumnModified, which comes from
 * CairsDBRecord. The key is declared with AutoIncrement = false, so the constructor creates the
 * GUID itself. SwitchGUID is a non-nullable Guid and always holds a value, while the four string
 * columns accept null or any text unchecked.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoOwnerUserId")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoOwnerUserId : CairsDBRecord<CiscoOwnerUserId>
    {
        public CiscoOwnerUserId()
        {
            // Going through the property rather than the field leaves GUID marked modified on
            // every new instance, while the other columns stay unmarked until assigned. A later
            // assignment, such as a loaded value, replaces this GUID.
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

        private string _Owner_User_Id;
        [Column("Owner_User_Id")]
        public string Owner_User_Id
        {
            get { return _Owner_User_Id; }
            set { _Owner_User_Id = value; MarkColumnModified("Owner_User_Id"); }
        }

        private string _CucmGuidString;
        [Column("CucmGuidString")]
        public string CucmGuidString
        {
            get { return _CucmGuidString; }
            set { _CucmGuidString = value; MarkColumnModified("CucmGuidString"); }
        }

        private string _FirstName;
        [Column("FirstName")]
        public string FirstName
        {
            get { return _FirstName; }
            set { _FirstName = value; MarkColumnModified("FirstName"); }
        }

        private string _LastName;
        [Column("LastName")]
        public string LastName
        {
            get { return _LastName; }
            set { _LastName = value; MarkColumnModified("LastName"); }
        }
    }
}
