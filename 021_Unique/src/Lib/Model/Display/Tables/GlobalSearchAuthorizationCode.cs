/*
 * Maps the GlobalSearchAuthorizationCode table. Its single primary search field is an
 * authorization code, and the row also has a nullable expiration date, a nullable month count,
 * five numbered miscellaneous strings and secondary text columns for switch, account,
 * organization, subscriber and class names. Apart from the row's own GUID, every GUID column is
 * nullable, so a row can lack any of those references. Each setter keeps the value in its private
 * field and then passes the column name to MarkColumnModified, using the same text as the Column
 * attribute. The class declares no primary key attribute and no constructor, so nothing here
 * assigns GUID.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("GlobalSearchAuthorizationCode")]
    [ExplicitColumns]
    [DisplayModel]
    public class GlobalSearchAuthorizationCode : CairsDBRecord<GlobalSearchAuthorizationCode>
    {
        private System.Guid _GUID;
        /// <summary>
        /// GUID is the only non-nullable Guid in this class. As a struct, it holds a value whether
        /// or not the column was ever set.
        /// </summary>
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _SolrCategory;
        [Column("SolrCategory")]
        public string SolrCategory
        {
            get { return _SolrCategory; }
            set { _SolrCategory = value; MarkColumnModified("SolrCategory"); }
        }

        private System.Guid? _SwitchGUID;
        /// <summary>
        /// SwitchGUID is nullable here, while GlobalSearchAS5300 declares it as a plain Guid. The
        /// same column name maps to different types in the two classes.
        /// </summary>
        [Column("SwitchGUID")]
        public System.Guid? SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private System.Guid? _BillingAccountGUID;
        /// <summary>
        /// BillingAccountGUID is nullable and goes with the Account_Number text further down. The
        /// two are set independently.
        /// </summary>
        [Column("BillingAccountGUID")]
        public System.Guid? BillingAccountGUID
        {
            get { return _BillingAccountGUID; }
            set { _BillingAccountGUID = value; MarkColumnModified("BillingAccountGUID"); }
        }

        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }

        private System.Guid? _SubscriberGUID;
        [Column("SubscriberGUID")]
        public System.Guid? SubscriberGUID
        {
            get { return _SubscriberGUID; }
            set { _SubscriberGUID = value; MarkColumnModified("SubscriberGUID"); }
        }

        private System.Guid? _ClassOfServiceGUID;
        /// <summary>
        /// Two pairs of GUID columns follow: ClassOfServiceGUID with ClassOfRestrictionGUID, and
        /// SwitchCOSGuid with SwitchCORGuid. The second pair ends in Guid in mixed case, and that
        /// exact spelling is what the Column attribute and MarkColumnModified use.
        /// </summary>
        [Column("ClassOfServiceGUID")]
        public System.Guid? ClassOfServiceGUID
        {
            get { return _ClassOfServiceGUID; }
            set { _ClassOfServiceGUID = value; MarkColumnModified("ClassOfServiceGUID"); }
        }

        private System.Guid? _ClassOfRestrictionGUID;
        [Column("ClassOfRestrictionGUID")]
        public System.Guid? ClassOfRestrictionGUID
        {
            get { return _ClassOfRestrictionGUID; }
            set { _ClassOfRestrictionGUID = value; MarkColumnModified("ClassOfRestrictionGUID"); }
        }

        private System.Guid? _SwitchCOSGuid;
        [Column("SwitchCOSGuid")]
        public System.Guid? SwitchCOSGuid
        {
            get { return _SwitchCOSGuid; }
            set { _SwitchCOSGuid = value; MarkColumnModified("SwitchCOSGuid"); }
        }

        private System.Guid? _SwitchCORGuid;
        [Column("SwitchCORGuid")]
        public System.Guid? SwitchCORGuid
        {
            get { return _SwitchCORGuid; }
            set { _SwitchCORGuid = value; MarkColumnModified("SwitchCORGuid"); }
        }

        private string _PrimarySearchField_Authorization_Code;
        /// <summary>
        /// This is the only PrimarySearchField_ column in the class. It is held as a string, so a
        /// code is stored exactly as given and is not treated as a number.
        /// </summary>
        [Column("PrimarySearchField_Authorization_Code")]
        public string PrimarySearchField_Authorization_Code
        {
            get { return _PrimarySearchField_Authorization_Code; }
            set { _PrimarySearchField_Authorization_Code = value; MarkColumnModified("PrimarySearchField_Authorization_Code"); }
        }

        private int? _SecondarySearchField_Months_Before_Reuse;
        /// <summary>
        /// This is a nullable integer, so a null count and a count of 0 are different values for
        /// any caller reading it.
        /// </summary>
        [Column("SecondarySearchField_Months_Before_Reuse")]
        public int? SecondarySearchField_Months_Before_Reuse
        {
            get { return _SecondarySearchField_Months_Before_Reuse; }
            set { _SecondarySearchField_Months_Before_Reuse = value; MarkColumnModified("SecondarySearchField_Months_Before_Reuse"); }
        }

        private System.DateTime? _DateSearchField_Expiration_Date;
        /// <summary>
        /// This is the only DateSearchField_ prefix among these classes. Because it is a nullable
        /// DateTime, a code can have no expiration date stored.
        /// </summary>
        [Column("DateSearchField_Expiration_Date")]
        public System.DateTime? DateSearchField_Expiration_Date
        {
            get { return _DateSearchField_Expiration_Date; }
            set { _DateSearchField_Expiration_Date = value; MarkColumnModified("DateSearchField_Expiration_Date"); }
        }

        private string _SecondarySearchField_Miscellaneous_1;
        /// <summary>
        /// These columns are spelled Miscellaneous here, while GeneralTaskSimpleList uses Misc and
        /// GlobalSearchBillableCost uses ES_Misc. Code that walks such columns by name must use
        /// each class's own spelling.
        /// </summary>
        [Column("SecondarySearchField_Miscellaneous_1")]
        public string SecondarySearchField_Miscellaneous_1
        {
            get { return _SecondarySearchField_Miscellaneous_1; }
            set { _SecondarySearchField_Miscellaneous_1 = value; MarkColumnModified("SecondarySearchField_Miscellaneous_1"); }
        }

        private string _SecondarySearchField_Miscellaneous_2;
        [Column("SecondarySearchField_Miscellaneous_2")]
        public string SecondarySearchField_Miscellaneous_2
        {
            get { return _SecondarySearchField_Miscellaneous_2; }
            set { _SecondarySearchField_Miscellaneous_2 = value; MarkColumnModified("SecondarySearchField_Miscellaneous_2"); }
        }

        private string _SecondarySearchField_Miscellaneous_3;
        [Column("SecondarySearchField_Miscellaneous_3")]
        public string SecondarySearchField_Miscellaneous_3
        {
            get { return _SecondarySearchField_Miscellaneous_3; }
            set { _SecondarySearchField_Miscellaneous_3 = value; MarkColumnModified("SecondarySearchField_Miscellaneous_3"); }
        }

        private string _SecondarySearchField_Miscellaneous_4;
        [Column("SecondarySearchField_Miscellaneous_4")]
        public string SecondarySearchField_Miscellaneous_4
        {
            get { return _SecondarySearchField_Miscellaneous_4; }
            set { _SecondarySearchField_Miscellaneous_4 = value; MarkColumnModified("SecondarySearchField_Miscellaneous_4"); }
        }

        private string _SecondarySearchField_Miscellaneous_5;
        [Column("SecondarySearchField_Miscellaneous_5")]
        public string SecondarySearchField_Miscellaneous_5
        {
            get { return _SecondarySearchField_Miscellaneous_5; }
            set { _SecondarySearchField_Miscellaneous_5 = value; MarkColumnModified("SecondarySearchField_Miscellaneous_5"); }
        }

        private string _SecondarySearchField_Switch_Name;
        /// <summary>
        /// Switch_Name has the same column name as in GlobalSearchAS5300. It sits beside SwitchGUID
        /// as separate text, and nothing here keeps the two consistent.
        /// </summary>
        [Column("SecondarySearchField_Switch_Name")]
        public string SecondarySearchField_Switch_Name
        {
            get { return _SecondarySearchField_Switch_Name; }
            set { _SecondarySearchField_Switch_Name = value; MarkColumnModified("SecondarySearchField_Switch_Name"); }
        }

        private string _SecondarySearchField_Account_Number;
        [Column("SecondarySearchField_Account_Number")]
        public string SecondarySearchField_Account_Number
        {
            get { return _SecondarySearchField_Account_Number; }
            set { _SecondarySearchField_Account_Number = value; MarkColumnModified("SecondarySearchField_Account_Number"); }
        }

        private string _SecondarySearchField_Organization_Name;
        /// <summary>
        /// Organization name, last name and first name are stored as secondary search text next to
        /// the nullable OrganizationGUID and SubscriberGUID. Each string is independent of those
        /// GUIDs.
        /// </summary>
        [Column("SecondarySearchField_Organization_Name")]
        public string SecondarySearchField_Organization_Name
        {
            get { return _SecondarySearchField_Organization_Name; }
            set { _SecondarySearchField_Organization_Name = value; MarkColumnModified("SecondarySearchField_Organization_Name"); }
        }

        private string _SecondarySearchField_Last_Name;
        [Column("SecondarySearchField_Last_Name")]
        public string SecondarySearchField_Last_Name
        {
            get { return _SecondarySearchField_Last_Name; }
            set { _SecondarySearchField_Last_Name = value; MarkColumnModified("SecondarySearchField_Last_Name"); }
        }

        private string _SecondarySearchField_First_Name;
        [Column("SecondarySearchField_First_Name")]
        public string SecondarySearchField_First_Name
        {
            get { return _SecondarySearchField_First_Name; }
            set { _SecondarySearchField_First_Name = value; MarkColumnModified("SecondarySearchField_First_Name"); }
        }

        private string _SecondarySearchField_Class_Of_Service_Name;
        /// <summary>
        /// Class of service and class of restriction each have a _Name column and a plain column,
        /// four strings in all. Setting one of them leaves the other three unchanged.
        /// </summary>
        [Column("SecondarySearchField_Class_Of_Service_Name")]
        public string SecondarySearchField_Class_Of_Service_Name
        {
            get { return _SecondarySearchField_Class_Of_Service_Name; }
            set { _SecondarySearchField_Class_Of_Service_Name = value; MarkColumnModified("SecondarySearchField_Class_Of_Service_Name"); }
        }

        private string _SecondarySearchField_Class_Of_Restriction_Name;
        [Column("SecondarySearchField_Class_Of_Restriction_Name")]
        public string SecondarySearchField_Class_Of_Restriction_Name
        {
            get { return _SecondarySearchField_Class_Of_Restriction_Name; }
            set { _SecondarySearchField_Class_Of_Restriction_Name = value; MarkColumnModified("SecondarySearchField_Class_Of_Restriction_Name"); }
        }

        private string _SecondarySearchField_Class_Of_Service;
        [Column("SecondarySearchField_Class_Of_Service")]
        public string SecondarySearchField_Class_Of_Service
        {
            get { return _SecondarySearchField_Class_Of_Service; }
            set { _SecondarySearchField_Class_Of_Service = value; MarkColumnModified("SecondarySearchField_Class_Of_Service"); }
        }

        private string _SecondarySearchField_Class_Of_Restriction;
        [Column("SecondarySearchField_Class_Of_Restriction")]
        public string SecondarySearchField_Class_Of_Restriction
        {
            get { return _SecondarySearchField_Class_Of_Restriction; }
            set { _SecondarySearchField_Class_Of_Restriction = value; MarkColumnModified("SecondarySearchField_Class_Of_Restriction"); }
        }
    }
}
