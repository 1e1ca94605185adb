/*
 * Vendor is an NPoco record for the Vendor table whose setters report each change by column name.
 * The constructor gives every new instance a fresh GUID. Each public property writes its private
 * backing field and then passes its own column name to MarkColumnModified, which comes from the
 * CairsDBRecord<Vendor> base. Property names match the column names exactly, underscores included,
 * and the class covers the same 45 columns as the DTOBasic in Unique.DTO.Table.Vendor.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// The class attributes map it to the Vendor table with GUID as the key. AutoIncrement = false
    /// tells NPoco the database does not generate the key, so the GUID the object carries is the
    /// one written on insert. ExplicitColumns limits the mapping to properties with a Column
    /// attribute, which here means every public property.
    /// </summary>
    [Serializable]
    [TableName("Vendor")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class Vendor : CairsDBRecord<Vendor>
    {
        /// <summary>
        /// Assigns a new random GUID through the property, not the field, so
        /// MarkColumnModified("GUID") already runs during construction and a brand-new Vendor
        /// starts with its GUID column reported as modified.
        /// </summary>
        public Vendor()
        {
            GUID = Guid.NewGuid();
        }

        /// <summary>
        /// Backing fields are written only through their properties in this class. Assigning a
        /// field directly would skip MarkColumnModified for that column.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            // The getter just returns the field with no side effect; only the setters call
            // MarkColumnModified.
            get { return _GUID; }
            // The value is stored before MarkColumnModified is called, so the field already holds
            // the new value when the column is reported. The call runs on every set, even when the
            // new value equals the old one.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Vendor_Name;
        /// <summary>
        /// Each column string given to MarkColumnModified repeats the Column attribute text. A
        /// rename has to change the field, the attribute, the property and that string together, or
        /// the change is reported under the old name.
        /// </summary>
        [Column("Vendor_Name")]
        public string Vendor_Name
        {
            get { return _Vendor_Name; }
            set { _Vendor_Name = value; MarkColumnModified("Vendor_Name"); }
        }

        /// <summary>
        /// The shipping and billing addresses are six independent string columns each, so setting
        /// one line reports only that column, not the whole address.
        /// </summary>
        private string _Shipping_Address_Line_1;
        [Column("Shipping_Address_Line_1")]
        public string Shipping_Address_Line_1
        {
            get { return _Shipping_Address_Line_1; }
            set { _Shipping_Address_Line_1 = value; MarkColumnModified("Shipping_Address_Line_1"); }
        }

        /// <summary>
        /// Shipping_Address_Line_2 may stay null. Within this class, its column is reported as
        /// modified only when this setter runs.
        /// </summary>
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

        /// <summary>
        /// Postal codes are strings, so leading zeros and letters survive unchanged.
        /// </summary>
        private string _Shipping_Postal_Code;
        [Column("Shipping_Postal_Code")]
        public string Shipping_Postal_Code
        {
            get { return _Shipping_Postal_Code; }
            set { _Shipping_Postal_Code = value; MarkColumnModified("Shipping_Postal_Code"); }
        }

        /// <summary>
        /// The billing fields mirror the shipping ones with the Billing_ prefix, and nothing here
        /// copies between the two.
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

        /// <summary>
        /// Billing_State and Billing_Country are free text, not codes checked against a list in
        /// this class.
        /// </summary>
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
        /// Contact details are plain strings with no validation. Null is accepted and reported as a
        /// change like any other value.
        /// </summary>
        private string _Contact;
        [Column("Contact")]
        public string Contact
        {
            get { return _Contact; }
            set { _Contact = value; MarkColumnModified("Contact"); }
        }

        /// <summary>
        /// Telephone and fax numbers are strings, so formatting such as dashes or a leading plus is
        /// kept.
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

        private string _Email_Address;
        [Column("Email_Address")]
        public string Email_Address
        {
            get { return _Email_Address; }
            set { _Email_Address = value; MarkColumnModified("Email_Address"); }
        }

        /// <summary>
        /// Url is kept as a string rather than a Uri, so any text is accepted.
        /// </summary>
        private string _Url;
        [Column("Url")]
        public string Url
        {
            get { return _Url; }
            set { _Url = value; MarkColumnModified("Url"); }
        }

        /// <summary>
        /// Notes is the last named field before the 25 numbered miscellaneous columns.
        /// </summary>
        private string _Notes;
        [Column("Notes")]
        public string Notes
        {
            get { return _Notes; }
            set { _Notes = value; MarkColumnModified("Notes"); }
        }

        /// <summary>
        /// The miscellaneous columns run from Vendor_Miscellaneous_1 to Vendor_Miscellaneous_25,
        /// each with the same store-then-report setter. Here the property name is the column name,
        /// unlike DTOBasic, where VendorMiscellaneous1 drops the underscores.
        /// </summary>
        private string _Vendor_Miscellaneous_1;
        [Column("Vendor_Miscellaneous_1")]
        public string Vendor_Miscellaneous_1
        {
            get { return _Vendor_Miscellaneous_1; }
            set { _Vendor_Miscellaneous_1 = value; MarkColumnModified("Vendor_Miscellaneous_1"); }
        }

        private string _Vendor_Miscellaneous_2;
        [Column("Vendor_Miscellaneous_2")]
        public string Vendor_Miscellaneous_2
        {
            get { return _Vendor_Miscellaneous_2; }
            set { _Vendor_Miscellaneous_2 = value; MarkColumnModified("Vendor_Miscellaneous_2"); }
        }

        private string _Vendor_Miscellaneous_3;
        [Column("Vendor_Miscellaneous_3")]
        public string Vendor_Miscellaneous_3
        {
            get { return _Vendor_Miscellaneous_3; }
            set { _Vendor_Miscellaneous_3 = value; MarkColumnModified("Vendor_Miscellaneous_3"); }
        }

        private string _Vendor_Miscellaneous_4;
        [Column("Vendor_Miscellaneous_4")]
        public string Vendor_Miscellaneous_4
        {
            get { return _Vendor_Miscellaneous_4; }
            set { _Vendor_Miscellaneous_4 = value; MarkColumnModified("Vendor_Miscellaneous_4"); }
        }

        private string _Vendor_Miscellaneous_5;
        [Column("Vendor_Miscellaneous_5")]
        public string Vendor_Miscellaneous_5
        {
            get { return _Vendor_Miscellaneous_5; }
            set { _Vendor_Miscellaneous_5 = value; MarkColumnModified("Vendor_Miscellaneous_5"); }
        }

        private string _Vendor_Miscellaneous_6;
        [Column("Vendor_Miscellaneous_6")]
        public string Vendor_Miscellaneous_6
        {
            get { return _Vendor_Miscellaneous_6; }
            set { _Vendor_Miscellaneous_6 = value; MarkColumnModified("Vendor_Miscellaneous_6"); }
        }

        private string _Vendor_Miscellaneous_7;
        [Column("Vendor_Miscellaneous_7")]
        public string Vendor_Miscellaneous_7
        {
            get { return _Vendor_Miscellaneous_7; }
            set { _Vendor_Miscellaneous_7 = value; MarkColumnModified("Vendor_Miscellaneous_7"); }
        }

        private string _Vendor_Miscellaneous_8;
        [Column("Vendor_Miscellaneous_8")]
        public string Vendor_Miscellaneous_8
        {
            get { return _Vendor_Miscellaneous_8; }
            set { _Vendor_Miscellaneous_8 = value; MarkColumnModified("Vendor_Miscellaneous_8"); }
        }

        private string _Vendor_Miscellaneous_9;
        [Column("Vendor_Miscellaneous_9")]
        public string Vendor_Miscellaneous_9
        {
            get { return _Vendor_Miscellaneous_9; }
            set { _Vendor_Miscellaneous_9 = value; MarkColumnModified("Vendor_Miscellaneous_9"); }
        }

        /// <summary>
        /// Two-digit suffixes start here. The names are not zero-padded, so Vendor_Miscellaneous_1
        /// and Vendor_Miscellaneous_10 differ only by the extra digit.
        /// </summary>
        private string _Vendor_Miscellaneous_10;
        [Column("Vendor_Miscellaneous_10")]
        public string Vendor_Miscellaneous_10
        {
            get { return _Vendor_Miscellaneous_10; }
            set { _Vendor_Miscellaneous_10 = value; MarkColumnModified("Vendor_Miscellaneous_10"); }
        }

        private string _Vendor_Miscellaneous_11;
        [Column("Vendor_Miscellaneous_11")]
        public string Vendor_Miscellaneous_11
        {
            get { return _Vendor_Miscellaneous_11; }
            set { _Vendor_Miscellaneous_11 = value; MarkColumnModified("Vendor_Miscellaneous_11"); }
        }

        private string _Vendor_Miscellaneous_12;
        [Column("Vendor_Miscellaneous_12")]
        public string Vendor_Miscellaneous_12
        {
            get { return _Vendor_Miscellaneous_12; }
            set { _Vendor_Miscellaneous_12 = value; MarkColumnModified("Vendor_Miscellaneous_12"); }
        }

        private string _Vendor_Miscellaneous_13;
        [Column("Vendor_Miscellaneous_13")]
        public string Vendor_Miscellaneous_13
        {
            get { return _Vendor_Miscellaneous_13; }
            set { _Vendor_Miscellaneous_13 = value; MarkColumnModified("Vendor_Miscellaneous_13"); }
        }

        private string _Vendor_Miscellaneous_14;
        [Column("Vendor_Miscellaneous_14")]
        public string Vendor_Miscellaneous_14
        {
            get { return _Vendor_Miscellaneous_14; }
            set { _Vendor_Miscellaneous_14 = value; MarkColumnModified("Vendor_Miscellaneous_14"); }
        }

        private string _Vendor_Miscellaneous_15;
        [Column("Vendor_Miscellaneous_15")]
        public string Vendor_Miscellaneous_15
        {
            get { return _Vendor_Miscellaneous_15; }
            set { _Vendor_Miscellaneous_15 = value; MarkColumnModified("Vendor_Miscellaneous_15"); }
        }

        private string _Vendor_Miscellaneous_16;
        [Column("Vendor_Miscellaneous_16")]
        public string Vendor_Miscellaneous_16
        {
            get { return _Vendor_Miscellaneous_16; }
            set { _Vendor_Miscellaneous_16 = value; MarkColumnModified("Vendor_Miscellaneous_16"); }
        }

        private string _Vendor_Miscellaneous_17;
        [Column("Vendor_Miscellaneous_17")]
        public string Vendor_Miscellaneous_17
        {
            get { return _Vendor_Miscellaneous_17; }
            set { _Vendor_Miscellaneous_17 = value; MarkColumnModified("Vendor_Miscellaneous_17"); }
        }

        private string _Vendor_Miscellaneous_18;
        [Column("Vendor_Miscellaneous_18")]
        public string Vendor_Miscellaneous_18
        {
            get { return _Vendor_Miscellaneous_18; }
            set { _Vendor_Miscellaneous_18 = value; MarkColumnModified("Vendor_Miscellaneous_18"); }
        }

        private string _Vendor_Miscellaneous_19;
        [Column("Vendor_Miscellaneous_19")]
        public string Vendor_Miscellaneous_19
        {
            get { return _Vendor_Miscellaneous_19; }
            set { _Vendor_Miscellaneous_19 = value; MarkColumnModified("Vendor_Miscellaneous_19"); }
        }

        /// <summary>
        /// Vendor_Miscellaneous_20 follows the same pattern. The string in the setter must match
        /// the attribute exactly, since a typo would still compile but report the wrong column
        /// name.
        /// </summary>
        private string _Vendor_Miscellaneous_20;
        [Column("Vendor_Miscellaneous_20")]
        public string Vendor_Miscellaneous_20
        {
            get { return _Vendor_Miscellaneous_20; }
            set { _Vendor_Miscellaneous_20 = value; MarkColumnModified("Vendor_Miscellaneous_20"); }
        }

        private string _Vendor_Miscellaneous_21;
        [Column("Vendor_Miscellaneous_21")]
        public string Vendor_Miscellaneous_21
        {
            get { return _Vendor_Miscellaneous_21; }
            set { _Vendor_Miscellaneous_21 = value; MarkColumnModified("Vendor_Miscellaneous_21"); }
        }

        private string _Vendor_Miscellaneous_22;
        [Column("Vendor_Miscellaneous_22")]
        public string Vendor_Miscellaneous_22
        {
            get { return _Vendor_Miscellaneous_22; }
            set { _Vendor_Miscellaneous_22 = value; MarkColumnModified("Vendor_Miscellaneous_22"); }
        }

        private string _Vendor_Miscellaneous_23;
        [Column("Vendor_Miscellaneous_23")]
        public string Vendor_Miscellaneous_23
        {
            get { return _Vendor_Miscellaneous_23; }
            set { _Vendor_Miscellaneous_23 = value; MarkColumnModified("Vendor_Miscellaneous_23"); }
        }

        private string _Vendor_Miscellaneous_24;
        [Column("Vendor_Miscellaneous_24")]
        public string Vendor_Miscellaneous_24
        {
            get { return _Vendor_Miscellaneous_24; }
            set { _Vendor_Miscellaneous_24 = value; MarkColumnModified("Vendor_Miscellaneous_24"); }
        }

        /// <summary>
        /// This is the last mapped column. A new column needs its own field, Column attribute,
        /// property and matching MarkColumnModified string, following this pattern.
        /// </summary>
        private string _Vendor_Miscellaneous_25;
        [Column("Vendor_Miscellaneous_25")]
        public string Vendor_Miscellaneous_25
        {
            get { return _Vendor_Miscellaneous_25; }
            set { _Vendor_Miscellaneous_25 = value; MarkColumnModified("Vendor_Miscellaneous_25"); }
        }
    }
}
