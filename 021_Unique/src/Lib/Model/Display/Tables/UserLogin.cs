/*
 * Maps one row of the UserLogin table to an object. Each setter stores its value and then calls
 * MarkColumnModified with the same name that its Column attribute gives, so the base record class
 * learns which columns changed. The constructor assigns a fresh Guid through the GUID setter, so a
 * new instance already carries a key and has GUID marked. The four flags are plain bools that read
 * false until they are assigned or loaded.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// Under ExplicitColumns only members tagged Column are mapped. A new property therefore needs
    /// its own Column attribute and a setter that passes the same string to MarkColumnModified.
    /// </summary>
    [Serializable]
    [TableName("UserLogin")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class UserLogin : CairsDBRecord<UserLogin>
    {
        /// <summary>
        /// AutoIncrement is false, so the key is not generated by the database and the constructor
        /// supplies one. Going through the setter also marks GUID as modified.
        /// </summary>
        public UserLogin()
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

        private string _Application_Name;
        [Column("Application_Name")]
        public string Application_Name
        {
            get { return _Application_Name; }
            set { _Application_Name = value; MarkColumnModified("Application_Name"); }
        }

        private System.Guid _UserReferenceGUID;
        [Column("UserReferenceGUID")]
        public System.Guid UserReferenceGUID
        {
            get { return _UserReferenceGUID; }
            set { _UserReferenceGUID = value; MarkColumnModified("UserReferenceGUID"); }
        }

        private bool _Is_Approved;
        [Column("Is_Approved")]
        public bool Is_Approved
        {
            get { return _Is_Approved; }
            set { _Is_Approved = value; MarkColumnModified("Is_Approved"); }
        }

        private bool _System_Administrator;
        [Column("System_Administrator")]
        public bool System_Administrator
        {
            get { return _System_Administrator; }
            set { _System_Administrator = value; MarkColumnModified("System_Administrator"); }
        }

        private bool _Window_Service_Account;
        [Column("Window_Service_Account")]
        public bool Window_Service_Account
        {
            get { return _Window_Service_Account; }
            set { _Window_Service_Account = value; MarkColumnModified("Window_Service_Account"); }
        }

        private bool _Is_Disabled;
        [Column("Is_Disabled")]
        public bool Is_Disabled
        {
            get { return _Is_Disabled; }
            set { _Is_Disabled = value; MarkColumnModified("Is_Disabled"); }
        }
    }
}
