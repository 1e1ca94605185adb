/*
 * Carries one row of the GlobalSearchCellPhone table as a serializable record, binding each
 * property to a same-named column. Every setter writes its private field and then hands the column
 * name to MarkColumnModified on the CairsDBRecord base, so each write through a property is
 * reported by name. GUID and the site and phone-type keys are non-nullable Guid, while the vendor,
 * service provider, organization and subscriber references are Guid? and may be null. Besides the
 * telephone number, the record keeps fifteen numbered misc strings, five numbered dates and
 * several display strings such as names and types.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// Under [ExplicitColumns], a property reaches the table only through its [Column] attribute.
    /// Every addition therefore needs one whose name matches the string its setter reports.
    /// </summary>
    [Serializable]
    [TableName("GlobalSearchCellPhone")]
    [ExplicitColumns]
    [DisplayModel]
    public class GlobalSearchCellPhone : CairsDBRecord<GlobalSearchCellPhone>
    {
        /// <summary>
        /// Runtime serialization through [Serializable] copies private fields such as this one
        /// directly, so a restored object runs no setter and reports no column.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // No comparison precedes MarkColumnModified, so assigning the current value still
            // reports the column.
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
        /// This is the only PrimarySearchField_ column here. It is stored as a string, so any
        /// formatting of the number passes through this class unchanged.
        /// </summary>
        private string _PrimarySearchField_Telephone_Number;
        [Column("PrimarySearchField_Telephone_Number")]
        public string PrimarySearchField_Telephone_Number
        {
            get { return _PrimarySearchField_Telephone_Number; }
            // The setter reports the column name with the same spelling as the [Column] attribute
            // above, down to underscores and case.
            set { _PrimarySearchField_Telephone_Number = value; MarkColumnModified("PrimarySearchField_Telephone_Number"); }
        }

        /// <summary>
        /// SiteGUID is non-nullable, so an unassigned site reads as Guid.Empty, not null. The site
        /// text lives separately in SecondarySearchField_Site.
        /// </summary>
        private System.Guid _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        /// <summary>
        /// This key is also non-nullable. The readable type is kept apart in
        /// SecondarySearchField_Cell_Phone_Type and is not derived from it.
        /// </summary>
        private System.Guid _CellPhoneTypeGUID;
        [Column("CellPhoneTypeGUID")]
        public System.Guid CellPhoneTypeGUID
        {
            get { return _CellPhoneTypeGUID; }
            set { _CellPhoneTypeGUID = value; MarkColumnModified("CellPhoneTypeGUID"); }
        }

        /// <summary>
        /// The SIM number is text, so leading zeros and separators are kept as given.
        /// </summary>
        private string _SecondarySearchField_Sim_Number;
        [Column("SecondarySearchField_Sim_Number")]
        public string SecondarySearchField_Sim_Number
        {
            get { return _SecondarySearchField_Sim_Number; }
            set { _SecondarySearchField_Sim_Number = value; MarkColumnModified("SecondarySearchField_Sim_Number"); }
        }

        /// <summary>
        /// Although its name has no GUID suffix, Vendor holds a Guid? key under the column named
        /// just "Vendor". The vendor's name is stored separately in
        /// SecondarySearchField_Vendor_Name.
        /// </summary>
        private System.Guid? _Vendor;
        [Column("Vendor")]
        public System.Guid? Vendor
        {
            get { return _Vendor; }
            set { _Vendor = value; MarkColumnModified("Vendor"); }
        }

        /// <summary>
        /// This has the same shape as Vendor: a nullable Guid under the column "Service_Provider".
        /// The readable name is in SecondarySearchField_ServiceProvider_Name, which spells the word
        /// without the underscore.
        /// </summary>
        private System.Guid? _Service_Provider;
        [Column("Service_Provider")]
        public System.Guid? Service_Provider
        {
            get { return _Service_Provider; }
            set { _Service_Provider = value; MarkColumnModified("Service_Provider"); }
        }

        /// <summary>
        /// The publishing option is free text, and no set of allowed values is checked here.
        /// </summary>
        private string _SecondarySearchField_Publishing_Option;
        [Column("SecondarySearchField_Publishing_Option")]
        public string SecondarySearchField_Publishing_Option
        {
            get { return _SecondarySearchField_Publishing_Option; }
            set { _SecondarySearchField_Publishing_Option = value; MarkColumnModified("SecondarySearchField_Publishing_Option"); }
        }

        /// <summary>
        /// This is nullable, so a phone without an organization keeps null. The organization's name
        /// is the separate SecondarySearchField_Organization_Name column.
        /// </summary>
        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }

        /// <summary>
        /// This is a nullable subscriber key. First and last name are held in their own string
        /// columns and are not looked up from it.
        /// </summary>
        private System.Guid? _SubscriberGUID;
        [Column("SubscriberGUID")]
        public System.Guid? SubscriberGUID
        {
            get { return _SubscriberGUID; }
            set { _SubscriberGUID = value; MarkColumnModified("SubscriberGUID"); }
        }

        /// <summary>
        /// The job title is a plain string column with no length or format check in this class.
        /// </summary>
        private string _SecondarySearchField_Job_Title;
        [Column("SecondarySearchField_Job_Title")]
        public string SecondarySearchField_Job_Title
        {
            get { return _SecondarySearchField_Job_Title; }
            set { _SecondarySearchField_Job_Title = value; MarkColumnModified("SecondarySearchField_Job_Title"); }
        }

        /// <summary>
        /// Order_Number and Purchase_Order_Number are distinct columns, and neither setter touches
        /// the other.
        /// </summary>
        private string _SecondarySearchField_Order_Number;
        [Column("SecondarySearchField_Order_Number")]
        public string SecondarySearchField_Order_Number
        {
            get { return _SecondarySearchField_Order_Number; }
            set { _SecondarySearchField_Order_Number = value; MarkColumnModified("SecondarySearchField_Order_Number"); }
        }

        /// <summary>
        /// The purchase order number is stored as text, so values with letters or leading zeros are
        /// kept as given.
        /// </summary>
        private string _SecondarySearchField_Purchase_Order_Number;
        [Column("SecondarySearchField_Purchase_Order_Number")]
        public string SecondarySearchField_Purchase_Order_Number
        {
            get { return _SecondarySearchField_Purchase_Order_Number; }
            set { _SecondarySearchField_Purchase_Order_Number = value; MarkColumnModified("SecondarySearchField_Purchase_Order_Number"); }
        }

        /// <summary>
        /// Cell_Misc_1 through Cell_Misc_15 are fifteen parallel string columns that differ only by
        /// numeric suffix. Each setter must report exactly the suffix in its [Column] attribute;
        /// for example, Cell_Misc_7 reports "SecondarySearchField_Cell_Misc_7".
        /// </summary>
        private string _SecondarySearchField_Cell_Misc_1;
        [Column("SecondarySearchField_Cell_Misc_1")]
        public string SecondarySearchField_Cell_Misc_1
        {
            get { return _SecondarySearchField_Cell_Misc_1; }
            set { _SecondarySearchField_Cell_Misc_1 = value; MarkColumnModified("SecondarySearchField_Cell_Misc_1"); }
        }

        /// <summary>
        /// Each misc setter passes its own literal. Copying a block to make a new one and
        /// forgetting to edit the literal would report the previous column's name.
        /// </summary>
        private string _SecondarySearchField_Cell_Misc_2;
        [Column("SecondarySearchField_Cell_Misc_2")]
        public string SecondarySearchField_Cell_Misc_2
        {
            get { return _SecondarySearchField_Cell_Misc_2; }
            set { _SecondarySearchField_Cell_Misc_2 = value; MarkColumnModified("SecondarySearchField_Cell_Misc_2"); }
        }

        private string _SecondarySearchField_Cell_Misc_3;
        [Column("SecondarySearchField_Cell_Misc_3")]
        public string SecondarySearchField_Cell_Misc_3
        {
            get { return _SecondarySearchField_Cell_Misc_3; }
            set { _SecondarySearchField_Cell_Misc_3 = value; MarkColumnModified("SecondarySearchField_Cell_Misc_3"); }
        }

        private string _SecondarySearchField_Cell_Misc_4;
        [Column("SecondarySearchField_Cell_Misc_4")]
        public string SecondarySearchField_Cell_Misc_4
        {
            get { return _SecondarySearchField_Cell_Misc_4; }
            set { _SecondarySearchField_Cell_Misc_4 = value; MarkColumnModified("SecondarySearchField_Cell_Misc_4"); }
        }

        private string _SecondarySearchField_Cell_Misc_5;
        [Column("SecondarySearchField_Cell_Misc_5")]
        public string SecondarySearchField_Cell_Misc_5
        {
            get { return _SecondarySearchField_Cell_Misc_5; }
            set { _SecondarySearchField_Cell_Misc_5 = value; MarkColumnModified("SecondarySearchField_Cell_Misc_5"); }
        }

        /// <summary>
        /// Misc_6 onward follow the same pattern, and nothing here loops over the numbers. Adding a
        /// sixteenth means a new field, property, [Column] attribute and matching
        /// MarkColumnModified string.
        /// </summary>
        private string _SecondarySearchField_Cell_Misc_6;
        [Column("SecondarySearchField_Cell_Misc_6")]
        public string SecondarySearchField_Cell_Misc_6
        {
            get { return _SecondarySearchField_Cell_Misc_6; }
            set { _SecondarySearchField_Cell_Misc_6 = value; MarkColumnModified("SecondarySearchField_Cell_Misc_6"); }
        }

        private string _SecondarySearchField_Cell_Misc_7;
        [Column("SecondarySearchField_Cell_Misc_7")]
        public string SecondarySearchField_Cell_Misc_7
        {
            get { return _SecondarySearchField_Cell_Misc_7; }
            set { _SecondarySearchField_Cell_Misc_7 = value; MarkColumnModified("SecondarySearchField_Cell_Misc_7"); }
        }

        private string _SecondarySearchField_Cell_Misc_8;
        [Column("SecondarySearchField_Cell_Misc_8")]
        public string SecondarySearchField_Cell_Misc_8
        {
            get { return _SecondarySearchField_Cell_Misc_8; }
            set { _SecondarySearchField_Cell_Misc_8 = value; MarkColumnModified("SecondarySearchField_Cell_Misc_8"); }
        }

        private string _SecondarySearchField_Cell_Misc_9;
        [Column("SecondarySearchField_Cell_Misc_9")]
        public string SecondarySearchField_Cell_Misc_9
        {
            get { return _SecondarySearchField_Cell_Misc_9; }
            set { _SecondarySearchField_Cell_Misc_9 = value; MarkColumnModified("SecondarySearchField_Cell_Misc_9"); }
        }

        /// <summary>
        /// Two-digit suffixes such as _10 are literal names, not indexes, so no numbering logic
        /// maps them to positions.
        /// </summary>
        private string _SecondarySearchField_Cell_Misc_10;
        [Column("SecondarySearchField_Cell_Misc_10")]
        public string SecondarySearchField_Cell_Misc_10
        {
            get { return _SecondarySearchField_Cell_Misc_10; }
            set { _SecondarySearchField_Cell_Misc_10 = value; MarkColumnModified("SecondarySearchField_Cell_Misc_10"); }
        }

        private string _SecondarySearchField_Cell_Misc_11;
        [Column("SecondarySearchField_Cell_Misc_11")]
        public string SecondarySearchField_Cell_Misc_11
        {
            get { return _SecondarySearchField_Cell_Misc_11; }
            set { _SecondarySearchField_Cell_Misc_11 = value; MarkColumnModified("SecondarySearchField_Cell_Misc_11"); }
        }

        private string _SecondarySearchField_Cell_Misc_12;
        [Column("SecondarySearchField_Cell_Misc_12")]
        public string SecondarySearchField_Cell_Misc_12
        {
            get { return _SecondarySearchField_Cell_Misc_12; }
            set { _SecondarySearchField_Cell_Misc_12 = value; MarkColumnModified("SecondarySearchField_Cell_Misc_12"); }
        }

        private string _SecondarySearchField_Cell_Misc_13;
        [Column("SecondarySearchField_Cell_Misc_13")]
        public string SecondarySearchField_Cell_Misc_13
        {
            get { return _SecondarySearchField_Cell_Misc_13; }
            set { _SecondarySearchField_Cell_Misc_13 = value; MarkColumnModified("SecondarySearchField_Cell_Misc_13"); }
        }

        private string _SecondarySearchField_Cell_Misc_14;
        [Column("SecondarySearchField_Cell_Misc_14")]
        public string SecondarySearchField_Cell_Misc_14
        {
            get { return _SecondarySearchField_Cell_Misc_14; }
            set { _SecondarySearchField_Cell_Misc_14 = value; MarkColumnModified("SecondarySearchField_Cell_Misc_14"); }
        }

        private string _SecondarySearchField_Cell_Misc_15;
        [Column("SecondarySearchField_Cell_Misc_15")]
        public string SecondarySearchField_Cell_Misc_15
        {
            get { return _SecondarySearchField_Cell_Misc_15; }
            set { _SecondarySearchField_Cell_Misc_15 = value; MarkColumnModified("SecondarySearchField_Cell_Misc_15"); }
        }

        /// <summary>
        /// Cell_Date_1 through Cell_Date_5 are DateTime?, so each is null when no date is stored,
        /// and the class sets no DateTimeKind or time zone.
        /// </summary>
        private System.DateTime? _DateSearchField_Cell_Date_1;
        [Column("DateSearchField_Cell_Date_1")]
        public System.DateTime? DateSearchField_Cell_Date_1
        {
            get { return _DateSearchField_Cell_Date_1; }
            set { _DateSearchField_Cell_Date_1 = value; MarkColumnModified("DateSearchField_Cell_Date_1"); }
        }

        private System.DateTime? _DateSearchField_Cell_Date_2;
        [Column("DateSearchField_Cell_Date_2")]
        public System.DateTime? DateSearchField_Cell_Date_2
        {
            get { return _DateSearchField_Cell_Date_2; }
            set { _DateSearchField_Cell_Date_2 = value; MarkColumnModified("DateSearchField_Cell_Date_2"); }
        }

        private System.DateTime? _DateSearchField_Cell_Date_3;
        [Column("DateSearchField_Cell_Date_3")]
        public System.DateTime? DateSearchField_Cell_Date_3
        {
            get { return _DateSearchField_Cell_Date_3; }
            set { _DateSearchField_Cell_Date_3 = value; MarkColumnModified("DateSearchField_Cell_Date_3"); }
        }

        /// <summary>
        /// Like the string setters, each date setter reports its column even when assigned null.
        /// </summary>
        private System.DateTime? _DateSearchField_Cell_Date_4;
        [Column("DateSearchField_Cell_Date_4")]
        public System.DateTime? DateSearchField_Cell_Date_4
        {
            get { return _DateSearchField_Cell_Date_4; }
            set { _DateSearchField_Cell_Date_4 = value; MarkColumnModified("DateSearchField_Cell_Date_4"); }
        }

        /// <summary>
        /// This is the last of the five date columns. The misc strings and these dates are numbered
        /// separately, so Cell_Misc_5 and Cell_Date_5 are separate columns.
        /// </summary>
        private System.DateTime? _DateSearchField_Cell_Date_5;
        [Column("DateSearchField_Cell_Date_5")]
        public System.DateTime? DateSearchField_Cell_Date_5
        {
            get { return _DateSearchField_Cell_Date_5; }
            set { _DateSearchField_Cell_Date_5 = value; MarkColumnModified("DateSearchField_Cell_Date_5"); }
        }

        /// <summary>
        /// This is the site text kept alongside SiteGUID. Nothing here keeps the two in step, so a
        /// caller changing the site must set both.
        /// </summary>
        private string _SecondarySearchField_Site;
        [Column("SecondarySearchField_Site")]
        public string SecondarySearchField_Site
        {
            get { return _SecondarySearchField_Site; }
            set { _SecondarySearchField_Site = value; MarkColumnModified("SecondarySearchField_Site"); }
        }

        /// <summary>
        /// Like the other display strings, this value is stored as given and is not filled from
        /// OrganizationGUID by this class.
        /// </summary>
        private string _SecondarySearchField_Organization_Name;
        [Column("SecondarySearchField_Organization_Name")]
        public string SecondarySearchField_Organization_Name
        {
            get { return _SecondarySearchField_Organization_Name; }
            set { _SecondarySearchField_Organization_Name = value; MarkColumnModified("SecondarySearchField_Organization_Name"); }
        }

        /// <summary>
        /// First and last name are separate columns, with no combined full-name member here.
        /// </summary>
        private string _SecondarySearchField_First_Name;
        [Column("SecondarySearchField_First_Name")]
        public string SecondarySearchField_First_Name
        {
            get { return _SecondarySearchField_First_Name; }
            set { _SecondarySearchField_First_Name = value; MarkColumnModified("SecondarySearchField_First_Name"); }
        }

        private string _SecondarySearchField_Last_Name;
        [Column("SecondarySearchField_Last_Name")]
        public string SecondarySearchField_Last_Name
        {
            get { return _SecondarySearchField_Last_Name; }
            set { _SecondarySearchField_Last_Name = value; MarkColumnModified("SecondarySearchField_Last_Name"); }
        }

        /// <summary>
        /// This is the text counterpart of CellPhoneTypeGUID, and the two are set independently.
        /// </summary>
        private string _SecondarySearchField_Cell_Phone_Type;
        [Column("SecondarySearchField_Cell_Phone_Type")]
        public string SecondarySearchField_Cell_Phone_Type
        {
            get { return _SecondarySearchField_Cell_Phone_Type; }
            set { _SecondarySearchField_Cell_Phone_Type = value; MarkColumnModified("SecondarySearchField_Cell_Phone_Type"); }
        }

        /// <summary>
        /// The vendor name text is set independently of the Vendor key, so the two can be out of
        /// step.
        /// </summary>
        private string _SecondarySearchField_Vendor_Name;
        [Column("SecondarySearchField_Vendor_Name")]
        public string SecondarySearchField_Vendor_Name
        {
            get { return _SecondarySearchField_Vendor_Name; }
            set { _SecondarySearchField_Vendor_Name = value; MarkColumnModified("SecondarySearchField_Vendor_Name"); }
        }

        /// <summary>
        /// Note the ServiceProvider spelling in this column name, versus Service_Provider for the
        /// key. Each string must stay exactly as written to match its column.
        /// </summary>
        private string _SecondarySearchField_ServiceProvider_Name;
        [Column("SecondarySearchField_ServiceProvider_Name")]
        public string SecondarySearchField_ServiceProvider_Name
        {
            get { return _SecondarySearchField_ServiceProvider_Name; }
            set { _SecondarySearchField_ServiceProvider_Name = value; MarkColumnModified("SecondarySearchField_ServiceProvider_Name"); }
        }
    }
}
