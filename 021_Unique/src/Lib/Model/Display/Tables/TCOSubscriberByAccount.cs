/*
 * Maps rows of TCOSubscriberByAccount to an object with two Guid columns, five string columns and
 * one bool. No key or constructor is declared, so the class only carries values that the mapper
 * reads or the caller sets. Each setter stores its value and then reports its column name to
 * MarkColumnModified, with no equality check.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("TCOSubscriberByAccount")]
    [ExplicitColumns]
    [DisplayModel]
    public class TCOSubscriberByAccount : CairsDBRecord<TCOSubscriberByAccount>
    {
        /// <summary>
        /// BillingAccountGUID is a plain Guid column. Nothing in this class checks that it matches
        /// any other record.
        /// </summary>
        private System.Guid _BillingAccountGUID;
        [Column("BillingAccountGUID")]
        public System.Guid BillingAccountGUID
        {
            get { return _BillingAccountGUID; }
            set { _BillingAccountGUID = value; MarkColumnModified("BillingAccountGUID"); }
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// This column is named Telephone_Control_Officer, unlike the Telephone_Control_Officer_Grp
        /// column in TCOOrgAccountView and TCOSubMain. Code that moves values between these classes
        /// must map the two names by hand.
        /// </summary>
        private string _Telephone_Control_Officer;
        [Column("Telephone_Control_Officer")]
        public string Telephone_Control_Officer
        {
            get { return _Telephone_Control_Officer; }
            set { _Telephone_Control_Officer = value; MarkColumnModified("Telephone_Control_Officer"); }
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

        private string _Contact_Phone_Number;
        [Column("Contact_Phone_Number")]
        public string Contact_Phone_Number
        {
            get { return _Contact_Phone_Number; }
            set { _Contact_Phone_Number = value; MarkColumnModified("Contact_Phone_Number"); }
        }

        /// <summary>
        /// Until it is set or loaded, this flag reads false, the default for bool, and that default
        /// is indistinguishable from a stored false.
        /// </summary>
        private bool _Is_Portal_Administrator;
        [Column("Is_Portal_Administrator")]
        public bool Is_Portal_Administrator
        {
            get { return _Is_Portal_Administrator; }
            set { _Is_Portal_Administrator = value; MarkColumnModified("Is_Portal_Administrator"); }
        }
    }
}
