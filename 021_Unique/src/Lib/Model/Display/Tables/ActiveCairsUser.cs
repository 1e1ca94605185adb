/*
 * Holds one row of the active-user source per instance, exposing identity, name, email and phone
 * columns for display. Each setter stores its private field and then calls MarkColumnModified with
 * the column name. No primary key or constructor is declared, so the mapper or the caller fills
 * GUID.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// The active users (ActiveCairsUsers), with the columns Constant.ActiveCairsUser names, typed as
    /// the same columns of User_Main.
    /// </summary>
    [Serializable]
    [TableName("ActiveCairsUsers")]
    [ExplicitColumns]
    [DisplayModel]
    public class ActiveCairsUser : CairsDBRecord<ActiveCairsUser>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _User_Name;
        [Column("User_Name")]
        public string User_Name
        {
            get { return _User_Name; }
            set { _User_Name = value; MarkColumnModified("User_Name"); }
        }

        private string _First_Name;
        [Column("First_Name")]
        public string First_Name
        {
            get { return _First_Name; }
            set { _First_Name = value; MarkColumnModified("First_Name"); }
        }

        private string _Last_Name;
        [Column("Last_Name")]
        public string Last_Name
        {
            get { return _Last_Name; }
            set { _Last_Name = value; MarkColumnModified("Last_Name"); }
        }

        /// <summary>
        /// The column is spelled Email_Address here, while the AS5300 classes use EMail_Address.
        /// Both the Column attribute and the MarkColumnModified call must keep this spelling.
        /// </summary>
        private string _Email_Address;
        [Column("Email_Address")]
        public string Email_Address
        {
            get { return _Email_Address; }
            set { _Email_Address = value; MarkColumnModified("Email_Address"); }
        }

        /// <summary>
        /// Phone_Number is a free string with no format check in the setter.
        /// </summary>
        private string _Phone_Number;
        [Column("Phone_Number")]
        public string Phone_Number
        {
            get { return _Phone_Number; }
            set { _Phone_Number = value; MarkColumnModified("Phone_Number"); }
        }
    }
}
