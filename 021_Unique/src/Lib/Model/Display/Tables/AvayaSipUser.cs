/*
 * Maps one AvayaSipUser row: a SIP handle, a login name, first and last names, an optional numeric
 * AvayaUserId and a SwitchGUID reference, keyed by a GUID that the constructor generates. Each
 * setter stores its value and then calls MarkColumnModified for its column.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("AvayaSipUser")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class AvayaSipUser : CairsDBRecord<AvayaSipUser>
    {
        public AvayaSipUser()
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

        private string _SIP_Handle;
        [Column("SIP_Handle")]
        public string SIP_Handle
        {
            get { return _SIP_Handle; }
            set { _SIP_Handle = value; MarkColumnModified("SIP_Handle"); }
        }

        private string _Login_Name;
        [Column("Login_Name")]
        public string Login_Name
        {
            get { return _Login_Name; }
            set { _Login_Name = value; MarkColumnModified("Login_Name"); }
        }

        private string _Last_Name;
        [Column("Last_Name")]
        public string Last_Name
        {
            get { return _Last_Name; }
            set { _Last_Name = value; MarkColumnModified("Last_Name"); }
        }

        private string _First_Name;
        [Column("First_Name")]
        public string First_Name
        {
            get { return _First_Name; }
            set { _First_Name = value; MarkColumnModified("First_Name"); }
        }

        /// <summary>
        /// A nullable int: null and 0 are different values, and a user row can be saved with no id
        /// at all.
        /// </summary>
        private int? _AvayaUserId;
        [Column("AvayaUserId")]
        public int? AvayaUserId
        {
            get { return _AvayaUserId; }
            set { _AvayaUserId = value; MarkColumnModified("AvayaUserId"); }
        }

        /// <summary>
        /// Spelled SwitchGUID here, which matches the group table but not the SwitchGuid column of
        /// the phone table; the Column string decides the name.
        /// </summary>
        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }
    }
}
