/*
 * Maps one row of the Hardware table to an object whose mapped properties are all database
 * columns, keyed by a GUID that the constructor generates so a new record has a key before it is
 * saved. Each setter stores its value and then passes its own column name to MarkColumnModified,
 * inherited from CairsDBRecord<Hardware>, so the base class hears about every column written after
 * construction. References to hardware type, vendor, organization and site are nullable GUIDs, and
 * the remaining columns are free text or nullable dates.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// With ExplicitColumns, NPoco maps only properties that carry a Column attribute, so a new
    /// property added without one is neither read nor written. AutoIncrement = false tells it the
    /// database does not produce the GUID key, which is why the constructor supplies one.
    /// </summary>
    [Serializable]
    [TableName("Hardware")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class Hardware : CairsDBRecord<Hardware>
    {
        /// <summary>
        /// Assigns through the GUID property rather than the field, so MarkColumnModified("GUID")
        /// runs for every new instance; any later assignment of GUID replaces this generated value.
        /// </summary>
        public Hardware()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        /// <summary>
        /// The Column name, the MarkColumnModified argument and the PrimaryKey name are the same
        /// string "GUID"; renaming one alone would make them disagree.
        /// </summary>
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // No comparison with the old value is made, so assigning the same GUID again still
            // calls MarkColumnModified; every setter below behaves the same way.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Stored as given; nothing here checks length, emptiness or uniqueness, and null is
        /// accepted.
        /// </summary>
        private string _Hardware_Identifier;
        [Column("Hardware_Identifier")]
        public string Hardware_Identifier
        {
            get { return _Hardware_Identifier; }
            set { _Hardware_Identifier = value; MarkColumnModified("Hardware_Identifier"); }
        }

        /// <summary>
        /// Nullable, so a row with no purchase date maps to null instead of a default DateTime.
        /// </summary>
        private System.DateTime? _Hardware_Purchase_Date;
        [Column("Hardware_Purchase_Date")]
        public System.DateTime? Hardware_Purchase_Date
        {
            get { return _Hardware_Purchase_Date; }
            set { _Hardware_Purchase_Date = value; MarkColumnModified("Hardware_Purchase_Date"); }
        }

        /// <summary>
        /// The four reference columns are nullable GUIDs: a record may have no hardware type,
        /// vendor, organization or site. Nothing here checks that a given GUID exists in another
        /// table.
        /// </summary>
        private System.Guid? _HardwareTypeGUID;
        [Column("HardwareTypeGUID")]
        public System.Guid? HardwareTypeGUID
        {
            get { return _HardwareTypeGUID; }
            set { _HardwareTypeGUID = value; MarkColumnModified("HardwareTypeGUID"); }
        }

        private System.Guid? _VendorGUID;
        [Column("VendorGUID")]
        public System.Guid? VendorGUID
        {
            get { return _VendorGUID; }
            set { _VendorGUID = value; MarkColumnModified("VendorGUID"); }
        }

        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }

        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private string _Hardware_Manufacturer;
        [Column("Hardware_Manufacturer")]
        public string Hardware_Manufacturer
        {
            get { return _Hardware_Manufacturer; }
            set { _Hardware_Manufacturer = value; MarkColumnModified("Hardware_Manufacturer"); }
        }

        private string _Hardware_Model_Number;
        [Column("Hardware_Model_Number")]
        public string Hardware_Model_Number
        {
            get { return _Hardware_Model_Number; }
            set { _Hardware_Model_Number = value; MarkColumnModified("Hardware_Model_Number"); }
        }

        private string _Hardware_Model_Description;
        [Column("Hardware_Model_Description")]
        public string Hardware_Model_Description
        {
            get { return _Hardware_Model_Description; }
            set { _Hardware_Model_Description = value; MarkColumnModified("Hardware_Model_Description"); }
        }

        /// <summary>
        /// User name, phone and email are plain strings with no format validation in this class.
        /// </summary>
        private string _Hardware_User_Name;
        [Column("Hardware_User_Name")]
        public string Hardware_User_Name
        {
            get { return _Hardware_User_Name; }
            set { _Hardware_User_Name = value; MarkColumnModified("Hardware_User_Name"); }
        }

        private string _Hardware_User_Phone;
        [Column("Hardware_User_Phone")]
        public string Hardware_User_Phone
        {
            get { return _Hardware_User_Phone; }
            set { _Hardware_User_Phone = value; MarkColumnModified("Hardware_User_Phone"); }
        }

        private string _Hardware_User_Email;
        [Column("Hardware_User_Email")]
        public string Hardware_User_Email
        {
            get { return _Hardware_User_Email; }
            set { _Hardware_User_Email = value; MarkColumnModified("Hardware_User_Email"); }
        }

        private string _Hardware_Memo;
        [Column("Hardware_Memo")]
        public string Hardware_Memo
        {
            get { return _Hardware_Memo; }
            set { _Hardware_Memo = value; MarkColumnModified("Hardware_Memo"); }
        }

        /// <summary>
        /// The three numbered date columns and the five Misc text columns have no meaning defined
        /// in this code; they are stored and reported to MarkColumnModified like any other column.
        /// </summary>
        private System.DateTime? _Hardware_Date_1;
        [Column("Hardware_Date_1")]
        public System.DateTime? Hardware_Date_1
        {
            get { return _Hardware_Date_1; }
            set { _Hardware_Date_1 = value; MarkColumnModified("Hardware_Date_1"); }
        }

        private System.DateTime? _Hardware_Date_2;
        [Column("Hardware_Date_2")]
        public System.DateTime? Hardware_Date_2
        {
            get { return _Hardware_Date_2; }
            set { _Hardware_Date_2 = value; MarkColumnModified("Hardware_Date_2"); }
        }

        private System.DateTime? _Hardware_Date_3;
        [Column("Hardware_Date_3")]
        public System.DateTime? Hardware_Date_3
        {
            get { return _Hardware_Date_3; }
            set { _Hardware_Date_3 = value; MarkColumnModified("Hardware_Date_3"); }
        }

        private string _Hardware_Misc_1;
        [Column("Hardware_Misc_1")]
        public string Hardware_Misc_1
        {
            get { return _Hardware_Misc_1; }
            set { _Hardware_Misc_1 = value; MarkColumnModified("Hardware_Misc_1"); }
        }

        private string _Hardware_Misc_2;
        [Column("Hardware_Misc_2")]
        public string Hardware_Misc_2
        {
            get { return _Hardware_Misc_2; }
            set { _Hardware_Misc_2 = value; MarkColumnModified("Hardware_Misc_2"); }
        }

        private string _Hardware_Misc_3;
        [Column("Hardware_Misc_3")]
        public string Hardware_Misc_3
        {
            get { return _Hardware_Misc_3; }
            set { _Hardware_Misc_3 = value; MarkColumnModified("Hardware_Misc_3"); }
        }

        private string _Hardware_Misc_4;
        [Column("Hardware_Misc_4")]
        public string Hardware_Misc_4
        {
            get { return _Hardware_Misc_4; }
            set { _Hardware_Misc_4 = value; MarkColumnModified("Hardware_Misc_4"); }
        }

        private string _Hardware_Misc_5;
        [Column("Hardware_Misc_5")]
        public string Hardware_Misc_5
        {
            get { return _Hardware_Misc_5; }
            set { _Hardware_Misc_5 = value; MarkColumnModified("Hardware_Misc_5"); }
        }
    }
}
