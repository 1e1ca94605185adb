/*
 * Maps one row of the GlobalSearchBillingAccount table onto a serializable record whose properties
 * are each bound to a column by an explicit name. Each setter first stores the value in its
 * private backing field. It then passes the same column name to MarkColumnModified from the
 * CairsDBRecord base, so every write through a property reports its column. Identifiers are Guid
 * or Guid?, text columns are strings and the single date column is DateTime?, so only the nullable
 * and string members can hold a database null.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// Because the class is marked [ExplicitColumns], each property needs its own [Column]
    /// attribute to be tied to a table column.
    /// </summary>
    [Serializable]
    [TableName("GlobalSearchBillingAccount")]
    [ExplicitColumns]
    [DisplayModel]
    public class GlobalSearchBillingAccount : CairsDBRecord<GlobalSearchBillingAccount>
    {
        /// <summary>
        /// Runtime serialization driven by [Serializable] saves and restores private fields like
        /// this one directly, so a deserialized instance is rebuilt without running any setter and
        /// without any MarkColumnModified call.
        /// </summary>
        private System.Guid _GUID;
        /// <summary>
        /// The string in [Column] and the one passed to MarkColumnModified are separate literals.
        /// Renaming the column means changing both, or the two would name different columns.
        /// </summary>
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // The setter reports the column even when the new value equals the stored one, since
            // no comparison is made before MarkColumnModified.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _SolrCategory;
        [Column("SolrCategory")]
        public string SolrCategory
        {
            get { return _SolrCategory; }
            set { _SolrCategory = value; MarkColumnModified("SolrCategory"); }
        }

        /// <summary>
        /// This is Guid? rather than Guid, so a missing billing address stays null instead of
        /// becoming Guid.Empty, as the non-nullable GUID would.
        /// </summary>
        private System.Guid? _BillingAddressGUID;
        [Column("BillingAddressGUID")]
        public System.Guid? BillingAddressGUID
        {
            get { return _BillingAddressGUID; }
            set { _BillingAddressGUID = value; MarkColumnModified("BillingAddressGUID"); }
        }

        /// <summary>
        /// CategoryGUID and the text in SecondarySearchField_Category are independent columns, and
        /// assigning one does not update the other.
        /// </summary>
        private System.Guid? _CategoryGUID;
        [Column("CategoryGUID")]
        public System.Guid? CategoryGUID
        {
            get { return _CategoryGUID; }
            set { _CategoryGUID = value; MarkColumnModified("CategoryGUID"); }
        }

        /// <summary>
        /// Only this member carries the PrimarySearchField_ prefix here; the others use
        /// SecondarySearchField_ or DateSearchField_, and the prefix is part of the column name
        /// itself.
        /// </summary>
        private string _PrimarySearchField_Account_Number;
        [Column("PrimarySearchField_Account_Number")]
        public string PrimarySearchField_Account_Number
        {
            get { return _PrimarySearchField_Account_Number; }
            set { _PrimarySearchField_Account_Number = value; MarkColumnModified("PrimarySearchField_Account_Number"); }
        }

        /// <summary>
        /// The mail and email delivery preferences are plain strings, not flags, so any text is
        /// accepted without a check.
        /// </summary>
        private string _SecondarySearchField_Mail_Delivery_Preference;
        [Column("SecondarySearchField_Mail_Delivery_Preference")]
        public string SecondarySearchField_Mail_Delivery_Preference
        {
            get { return _SecondarySearchField_Mail_Delivery_Preference; }
            set { _SecondarySearchField_Mail_Delivery_Preference = value; MarkColumnModified("SecondarySearchField_Mail_Delivery_Preference"); }
        }

        private string _SecondarySearchField_EMail_Delivery_Preference;
        [Column("SecondarySearchField_EMail_Delivery_Preference")]
        public string SecondarySearchField_EMail_Delivery_Preference
        {
            get { return _SecondarySearchField_EMail_Delivery_Preference; }
            set { _SecondarySearchField_EMail_Delivery_Preference = value; MarkColumnModified("SecondarySearchField_EMail_Delivery_Preference"); }
        }

        /// <summary>
        /// The two User_Miscellaneous columns differ only by their numeric suffix, which must match
        /// between the [Column] name and the MarkColumnModified argument.
        /// </summary>
        private string _SecondarySearchField_User_Miscellaneous_1;
        [Column("SecondarySearchField_User_Miscellaneous_1")]
        public string SecondarySearchField_User_Miscellaneous_1
        {
            get { return _SecondarySearchField_User_Miscellaneous_1; }
            set { _SecondarySearchField_User_Miscellaneous_1 = value; MarkColumnModified("SecondarySearchField_User_Miscellaneous_1"); }
        }

        private string _SecondarySearchField_User_Miscellaneous_2;
        [Column("SecondarySearchField_User_Miscellaneous_2")]
        public string SecondarySearchField_User_Miscellaneous_2
        {
            get { return _SecondarySearchField_User_Miscellaneous_2; }
            set { _SecondarySearchField_User_Miscellaneous_2 = value; MarkColumnModified("SecondarySearchField_User_Miscellaneous_2"); }
        }

        /// <summary>
        /// This is null when no date is stored, and the class applies no time zone or DateTimeKind
        /// handling to the value.
        /// </summary>
        private System.DateTime? _DateSearchField_Created_Date;
        [Column("DateSearchField_Created_Date")]
        public System.DateTime? DateSearchField_Created_Date
        {
            get { return _DateSearchField_Created_Date; }
            set { _DateSearchField_Created_Date = value; MarkColumnModified("DateSearchField_Created_Date"); }
        }

        private string _SecondarySearchField_Address_Label;
        [Column("SecondarySearchField_Address_Label")]
        public string SecondarySearchField_Address_Label
        {
            get { return _SecondarySearchField_Address_Label; }
            set { _SecondarySearchField_Address_Label = value; MarkColumnModified("SecondarySearchField_Address_Label"); }
        }

        private string _SecondarySearchField_Street;
        [Column("SecondarySearchField_Street")]
        public string SecondarySearchField_Street
        {
            get { return _SecondarySearchField_Street; }
            set { _SecondarySearchField_Street = value; MarkColumnModified("SecondarySearchField_Street"); }
        }

        private string _SecondarySearchField_City;
        [Column("SecondarySearchField_City")]
        public string SecondarySearchField_City
        {
            get { return _SecondarySearchField_City; }
            set { _SecondarySearchField_City = value; MarkColumnModified("SecondarySearchField_City"); }
        }

        private string _SecondarySearchField_State_Province;
        [Column("SecondarySearchField_State_Province")]
        public string SecondarySearchField_State_Province
        {
            get { return _SecondarySearchField_State_Province; }
            set { _SecondarySearchField_State_Province = value; MarkColumnModified("SecondarySearchField_State_Province"); }
        }

        private string _SecondarySearchField_Zip_Postal;
        [Column("SecondarySearchField_Zip_Postal")]
        public string SecondarySearchField_Zip_Postal
        {
            get { return _SecondarySearchField_Zip_Postal; }
            set { _SecondarySearchField_Zip_Postal = value; MarkColumnModified("SecondarySearchField_Zip_Postal"); }
        }

        /// <summary>
        /// Zip_Postal and ZipPlus4 are separate string columns, so nothing here combines or splits
        /// them, and a caller must set each one.
        /// </summary>
        private string _SecondarySearchField_ZipPlus4;
        [Column("SecondarySearchField_ZipPlus4")]
        public string SecondarySearchField_ZipPlus4
        {
            get { return _SecondarySearchField_ZipPlus4; }
            set { _SecondarySearchField_ZipPlus4 = value; MarkColumnModified("SecondarySearchField_ZipPlus4"); }
        }

        private string _SecondarySearchField_Country_Region;
        [Column("SecondarySearchField_Country_Region")]
        public string SecondarySearchField_Country_Region
        {
            get { return _SecondarySearchField_Country_Region; }
            set { _SecondarySearchField_Country_Region = value; MarkColumnModified("SecondarySearchField_Country_Region"); }
        }

        private string _SecondarySearchField_Category;
        [Column("SecondarySearchField_Category")]
        public string SecondarySearchField_Category
        {
            get { return _SecondarySearchField_Category; }
            set { _SecondarySearchField_Category = value; MarkColumnModified("SecondarySearchField_Category"); }
        }
    }
}
