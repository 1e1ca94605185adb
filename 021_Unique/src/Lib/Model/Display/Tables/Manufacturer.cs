/*
 * Maps one Manufacturer row: a name, separate shipping and billing addresses, a contact, telephone
 * and fax numbers, an email address, a URL and notes. The primary key is declared without
 * auto-increment, so the constructor makes the GUID key. Every property uses the same pattern: a
 * private backing field, and a setter that stores the value and then passes the column name to
 * MarkColumnModified. This way the base record sees every column that has been assigned.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("Manufacturer")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class Manufacturer : CairsDBRecord<Manufacturer>
    {
        /// <summary>
        /// The key is set through the property, so a new Manufacturer already has its GUID column
        /// marked modified before any other field is assigned.
        /// </summary>
        public Manufacturer()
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
        /// All remaining columns are strings. Each is null until assigned, and an empty string
        /// stays distinct from null.
        /// </summary>
        private string _Manufacturer_Name;
        [Column("Manufacturer_Name")]
        public string Manufacturer_Name
        {
            get { return _Manufacturer_Name; }
            set { _Manufacturer_Name = value; MarkColumnModified("Manufacturer_Name"); }
        }

        /// <summary>
        /// The shipping group has two address lines plus city, state, country and postal code. The
        /// billing group below repeats the same six columns, and nothing in this class copies one
        /// group into the other.
        /// </summary>
        private string _Shipping_Address_Line_1;
        [Column("Shipping_Address_Line_1")]
        public string Shipping_Address_Line_1
        {
            get { return _Shipping_Address_Line_1; }
            set { _Shipping_Address_Line_1 = value; MarkColumnModified("Shipping_Address_Line_1"); }
        }

        private string _Shipping_Address_Line_2;
        [Column("Shipping_Address_Line_2")]
        public string Shipping_Address_Line_2
        {
            get { return _Shipping_Address_Line_2; }
            set { _Shipping_Address_Line_2 = value; MarkColumnModified("Shipping_Address_Line_2"); }
        }

        private string _Shipping_City;
        [Column("Shipping_City")]
        public string Shipping_City
        {
            get { return _Shipping_City; }
            set { _Shipping_City = value; MarkColumnModified("Shipping_City"); }
        }

        /// <summary>
        /// State, country and postal code are free text, and this class checks neither their length
        /// nor their format.
        /// </summary>
        private string _Shipping_State;
        [Column("Shipping_State")]
        public string Shipping_State
        {
            get { return _Shipping_State; }
            set { _Shipping_State = value; MarkColumnModified("Shipping_State"); }
        }

        private string _Shipping_Country;
        [Column("Shipping_Country")]
        public string Shipping_Country
        {
            get { return _Shipping_Country; }
            set { _Shipping_Country = value; MarkColumnModified("Shipping_Country"); }
        }

        private string _Shipping_Postal_Code;
        [Column("Shipping_Postal_Code")]
        public string Shipping_Postal_Code
        {
            get { return _Shipping_Postal_Code; }
            set { _Shipping_Postal_Code = value; MarkColumnModified("Shipping_Postal_Code"); }
        }

        /// <summary>
        /// Billing columns are set independently of the shipping ones. Assigning a billing field
        /// marks only that billing column modified and leaves the shipping columns untouched.
        /// </summary>
        private string _Billing_Address_Line_1;
        [Column("Billing_Address_Line_1")]
        public string Billing_Address_Line_1
        {
            get { return _Billing_Address_Line_1; }
            set { _Billing_Address_Line_1 = value; MarkColumnModified("Billing_Address_Line_1"); }
        }

        private string _Billing_Address_Line_2;
        [Column("Billing_Address_Line_2")]
        public string Billing_Address_Line_2
        {
            get { return _Billing_Address_Line_2; }
            set { _Billing_Address_Line_2 = value; MarkColumnModified("Billing_Address_Line_2"); }
        }

        private string _Billing_City;
        [Column("Billing_City")]
        public string Billing_City
        {
            get { return _Billing_City; }
            set { _Billing_City = value; MarkColumnModified("Billing_City"); }
        }

        private string _Billing_State;
        [Column("Billing_State")]
        public string Billing_State
        {
            get { return _Billing_State; }
            set { _Billing_State = value; MarkColumnModified("Billing_State"); }
        }

        private string _Billing_Country;
        [Column("Billing_Country")]
        public string Billing_Country
        {
            get { return _Billing_Country; }
            set { _Billing_Country = value; MarkColumnModified("Billing_Country"); }
        }

        private string _Billing_Postal_Code;
        [Column("Billing_Postal_Code")]
        public string Billing_Postal_Code
        {
            get { return _Billing_Postal_Code; }
            set { _Billing_Postal_Code = value; MarkColumnModified("Billing_Postal_Code"); }
        }

        /// <summary>
        /// Contact is a single free-text column, not split into separate name parts.
        /// </summary>
        private string _Contact;
        [Column("Contact")]
        public string Contact
        {
            get { return _Contact; }
            set { _Contact = value; MarkColumnModified("Contact"); }
        }

        /// <summary>
        /// Telephone and fax numbers are stored as text, so a leading zero, a plus sign or
        /// punctuation is kept exactly as supplied.
        /// </summary>
        private string _Telephone_Number;
        [Column("Telephone_Number")]
        public string Telephone_Number
        {
            get { return _Telephone_Number; }
            set { _Telephone_Number = value; MarkColumnModified("Telephone_Number"); }
        }

        private string _Fax_Number;
        [Column("Fax_Number")]
        public string Fax_Number
        {
            get { return _Fax_Number; }
            set { _Fax_Number = value; MarkColumnModified("Fax_Number"); }
        }

        /// <summary>
        /// Email_Address and Url are plain strings, and this class checks neither of their formats.
        /// </summary>
        private string _Email_Address;
        [Column("Email_Address")]
        public string Email_Address
        {
            get { return _Email_Address; }
            set { _Email_Address = value; MarkColumnModified("Email_Address"); }
        }

        private string _Url;
        [Column("Url")]
        public string Url
        {
            get { return _Url; }
            set { _Url = value; MarkColumnModified("Url"); }
        }

        /// <summary>
        /// Notes follows the same setter pattern as every other property: it marks its column on
        /// each assignment, even when the value has not changed.
        /// </summary>
        private string _Notes;
        [Column("Notes")]
        public string Notes
        {
            get { return _Notes; }
            set { _Notes = value; MarkColumnModified("Notes"); }
        }
    }
}
