/*
 * Maps rows of the Warehouse table, keyed on GUID, as a record of contact, address and free-form
 * text columns. The constructor assigns a fresh GUID through the property setter. A newly built
 * instance therefore already carries a unique key, and GUID has been reported to
 * MarkColumnModified before any other field is set. Every other property is a string backed by a
 * private field that starts as null, and each setter passes its own column name to
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("Warehouse")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class Warehouse : CairsDBRecord<Warehouse>
    {
        /// <summary>
        /// The assignment goes through the GUID property rather than the field, so the key is
        /// recorded as modified like any other change.
        /// </summary>
        public Warehouse()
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

        private string _Warehouse_Name;
        [Column("Warehouse_Name")]
        public string Warehouse_Name
        {
            get { return _Warehouse_Name; }
            set { _Warehouse_Name = value; MarkColumnModified("Warehouse_Name"); }
        }

        private string _Contact_Name;
        [Column("Contact_Name")]
        public string Contact_Name
        {
            get { return _Contact_Name; }
            set { _Contact_Name = value; MarkColumnModified("Contact_Name"); }
        }

        private string _Contact_Number;
        [Column("Contact_Number")]
        public string Contact_Number
        {
            get { return _Contact_Number; }
            set { _Contact_Number = value; MarkColumnModified("Contact_Number"); }
        }

        private string _Email_Address;
        [Column("Email_Address")]
        public string Email_Address
        {
            get { return _Email_Address; }
            set { _Email_Address = value; MarkColumnModified("Email_Address"); }
        }

        private string _Web_Site_Address;
        [Column("Web_Site_Address")]
        public string Web_Site_Address
        {
            get { return _Web_Site_Address; }
            set { _Web_Site_Address = value; MarkColumnModified("Web_Site_Address"); }
        }

        /// <summary>
        /// The four address lines are separate columns. Nothing here joins or checks them, and each
        /// may be null on its own.
        /// </summary>
        private string _Address_Line_1;
        [Column("Address_Line_1")]
        public string Address_Line_1
        {
            get { return _Address_Line_1; }
            set { _Address_Line_1 = value; MarkColumnModified("Address_Line_1"); }
        }

        private string _Address_Line_2;
        [Column("Address_Line_2")]
        public string Address_Line_2
        {
            get { return _Address_Line_2; }
            set { _Address_Line_2 = value; MarkColumnModified("Address_Line_2"); }
        }

        private string _Address_Line_3;
        [Column("Address_Line_3")]
        public string Address_Line_3
        {
            get { return _Address_Line_3; }
            set { _Address_Line_3 = value; MarkColumnModified("Address_Line_3"); }
        }

        private string _Address_Line_4;
        [Column("Address_Line_4")]
        public string Address_Line_4
        {
            get { return _Address_Line_4; }
            set { _Address_Line_4 = value; MarkColumnModified("Address_Line_4"); }
        }

        private string _City;
        [Column("City")]
        public string City
        {
            get { return _City; }
            set { _City = value; MarkColumnModified("City"); }
        }

        private string _State;
        [Column("State")]
        public string State
        {
            get { return _State; }
            set { _State = value; MarkColumnModified("State"); }
        }

        private string _Zip_Code;
        [Column("Zip_Code")]
        public string Zip_Code
        {
            get { return _Zip_Code; }
            set { _Zip_Code = value; MarkColumnModified("Zip_Code"); }
        }

        private string _Country;
        [Column("Country")]
        public string Country
        {
            get { return _Country; }
            set { _Country = value; MarkColumnModified("Country"); }
        }

        /// <summary>
        /// The five Warehouse_Misc columns are plain strings with no meaning fixed in this class.
        /// </summary>
        private string _Warehouse_Misc_1;
        [Column("Warehouse_Misc_1")]
        public string Warehouse_Misc_1
        {
            get { return _Warehouse_Misc_1; }
            set { _Warehouse_Misc_1 = value; MarkColumnModified("Warehouse_Misc_1"); }
        }

        private string _Warehouse_Misc_2;
        [Column("Warehouse_Misc_2")]
        public string Warehouse_Misc_2
        {
            get { return _Warehouse_Misc_2; }
            set { _Warehouse_Misc_2 = value; MarkColumnModified("Warehouse_Misc_2"); }
        }

        private string _Warehouse_Misc_3;
        [Column("Warehouse_Misc_3")]
        public string Warehouse_Misc_3
        {
            get { return _Warehouse_Misc_3; }
            set { _Warehouse_Misc_3 = value; MarkColumnModified("Warehouse_Misc_3"); }
        }

        private string _Warehouse_Misc_4;
        [Column("Warehouse_Misc_4")]
        public string Warehouse_Misc_4
        {
            get { return _Warehouse_Misc_4; }
            set { _Warehouse_Misc_4 = value; MarkColumnModified("Warehouse_Misc_4"); }
        }

        private string _Warehouse_Misc_5;
        [Column("Warehouse_Misc_5")]
        public string Warehouse_Misc_5
        {
            get { return _Warehouse_Misc_5; }
            set { _Warehouse_Misc_5 = value; MarkColumnModified("Warehouse_Misc_5"); }
        }

        /// <summary>
        /// Notes is a string column like the others, and this class sets no length limit on it.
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
