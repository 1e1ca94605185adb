/*
 * Maps a UserLookup row that holds a user's name, contact, job and certificate details. Each value
 * is exposed as a property whose setter stores it and reports the column name to
 * MarkColumnModified. The constructor gives every new instance its own GUID key through that
 * setter. User_Type and Login_Type are bytes, so they hold only 0 to 255, and this class assigns
 * no meaning to the numbers. The strings and CertificateBytes stay null until they are assigned or
 * loaded.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// GUID is the only key column and is not generated by the database, so rows inserted from a
    /// new instance use the value the constructor assigned.
    /// </summary>
    [Serializable]
    [TableName("UserLookup")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class UserLookup : CairsDBRecord<UserLookup>
    {
        public UserLookup()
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

        /// <summary>
        /// Values above 255 need a cast to fit. An int variable holding 300, cast to byte in an
        /// unchecked context, becomes 44 before it reaches this field.
        /// </summary>
        private byte _User_Type;
        [Column("User_Type")]
        public byte User_Type
        {
            get { return _User_Type; }
            set { _User_Type = value; MarkColumnModified("User_Type"); }
        }

        private byte _Login_Type;
        [Column("Login_Type")]
        public byte Login_Type
        {
            get { return _Login_Type; }
            set { _Login_Type = value; MarkColumnModified("Login_Type"); }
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

        private string _Email_Address;
        [Column("Email_Address")]
        public string Email_Address
        {
            get { return _Email_Address; }
            set { _Email_Address = value; MarkColumnModified("Email_Address"); }
        }

        private string _Phone_Number;
        [Column("Phone_Number")]
        public string Phone_Number
        {
            get { return _Phone_Number; }
            set { _Phone_Number = value; MarkColumnModified("Phone_Number"); }
        }

        private string _Alt_Phone_Number;
        [Column("Alt_Phone_Number")]
        public string Alt_Phone_Number
        {
            get { return _Alt_Phone_Number; }
            set { _Alt_Phone_Number = value; MarkColumnModified("Alt_Phone_Number"); }
        }

        private string _Fax_Phone_Number;
        [Column("Fax_Phone_Number")]
        public string Fax_Phone_Number
        {
            get { return _Fax_Phone_Number; }
            set { _Fax_Phone_Number = value; MarkColumnModified("Fax_Phone_Number"); }
        }

        private string _Operator_Number;
        [Column("Operator_Number")]
        public string Operator_Number
        {
            get { return _Operator_Number; }
            set { _Operator_Number = value; MarkColumnModified("Operator_Number"); }
        }

        private string _User_Job_Title;
        [Column("User_Job_Title")]
        public string User_Job_Title
        {
            get { return _User_Job_Title; }
            set { _User_Job_Title = value; MarkColumnModified("User_Job_Title"); }
        }

        /// <summary>
        /// Certificate_Serial_Number, Certificate_EDIPI and CertificateBytes are separate columns.
        /// Setting one leaves the others as they were.
        /// </summary>
        private string _Certificate_Serial_Number;
        [Column("Certificate_Serial_Number")]
        public string Certificate_Serial_Number
        {
            get { return _Certificate_Serial_Number; }
            set { _Certificate_Serial_Number = value; MarkColumnModified("Certificate_Serial_Number"); }
        }

        private string _Certificate_EDIPI;
        [Column("Certificate_EDIPI")]
        public string Certificate_EDIPI
        {
            get { return _Certificate_EDIPI; }
            set { _Certificate_EDIPI = value; MarkColumnModified("Certificate_EDIPI"); }
        }

        /// <summary>
        /// The setter stores the array reference, not a copy. Changing the array's contents after
        /// assignment alters this record's value without another MarkColumnModified call.
        /// </summary>
        private byte[] _CertificateBytes;
        [Column("CertificateBytes")]
        public byte[] CertificateBytes
        {
            get { return _CertificateBytes; }
            set { _CertificateBytes = value; MarkColumnModified("CertificateBytes"); }
        }
    }
}
