/*
 * Maps rows of the StandardDirectoryCiscoSetClassic table onto a serializable record whose
 * properties carry explicitly named columns. Every property setter writes its backing field first
 * and then passes the column's name to MarkColumnModified, which the class inherits from
 * CairsDBRecord. Each assignment is therefore reported by name, including an assignment of an
 * unchanged value. The class declares no primary key or constructor, so GUID stays Guid.Empty
 * until something assigns it.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// ExplicitColumns limits mapping to members that carry a Column attribute, so a new property
    /// needs its own attribute to be read or written.
    /// </summary>
    [Serializable]
    [TableName("StandardDirectoryCiscoSetClassic")]
    [ExplicitColumns]
    [DisplayModel]
    public class StandardDirectoryCiscoSetClassic : CairsDBRecord<StandardDirectoryCiscoSetClassic>
    {
        /// <summary>
        /// The string passed to MarkColumnModified repeats the Column name, and renaming one
        /// without the other leaves the two out of step.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Unlike the nullable short in the list variant, Button_Number here is a non-nullable int
        /// that reads 0 until it is assigned.
        /// </summary>
        private int _Button_Number;
        [Column("Button_Number")]
        public int Button_Number
        {
            get { return _Button_Number; }
            set { _Button_Number = value; MarkColumnModified("Button_Number"); }
        }

        private string _IP_Address;
        [Column("IP_Address")]
        public string IP_Address
        {
            get { return _IP_Address; }
            set { _IP_Address = value; MarkColumnModified("IP_Address"); }
        }

        private string _MAC_Address;
        [Column("MAC_Address")]
        public string MAC_Address
        {
            get { return _MAC_Address; }
            set { _MAC_Address = value; MarkColumnModified("MAC_Address"); }
        }

        private string _Device_Name;
        [Column("Device_Name")]
        public string Device_Name
        {
            get { return _Device_Name; }
            set { _Device_Name = value; MarkColumnModified("Device_Name"); }
        }

        private string _Sync_Status;
        [Column("Sync_Status")]
        public string Sync_Status
        {
            get { return _Sync_Status; }
            set { _Sync_Status = value; MarkColumnModified("Sync_Status"); }
        }

        private string _Line_Registration_Status;
        [Column("Line_Registration_Status")]
        public string Line_Registration_Status
        {
            get { return _Line_Registration_Status; }
            set { _Line_Registration_Status = value; MarkColumnModified("Line_Registration_Status"); }
        }

        private string _Phone_Model_Name;
        [Column("Phone_Model_Name")]
        public string Phone_Model_Name
        {
            get { return _Phone_Model_Name; }
            set { _Phone_Model_Name = value; MarkColumnModified("Phone_Model_Name"); }
        }

        private string _Switch_Name;
        [Column("Switch_Name")]
        public string Switch_Name
        {
            get { return _Switch_Name; }
            set { _Switch_Name = value; MarkColumnModified("Switch_Name"); }
        }

        /// <summary>
        /// Because this is non-nullable, an unassigned instance holds Guid.Empty rather than null.
        /// </summary>
        private System.Guid _StandardDirectoryGUID;
        [Column("StandardDirectoryGUID")]
        public System.Guid StandardDirectoryGUID
        {
            get { return _StandardDirectoryGUID; }
            set { _StandardDirectoryGUID = value; MarkColumnModified("StandardDirectoryGUID"); }
        }
    }
}
