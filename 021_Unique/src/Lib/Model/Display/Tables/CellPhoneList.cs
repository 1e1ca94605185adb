/*
 * Maps one row of CellPhoneList into an object with one property per column, read and written
 * through the NPoco-style attributes. Each property keeps its value in a private field, and each
 * setter then passes its column name to MarkColumnModified from the CairsDBRecord base. The row
 * pairs readable text such as Site, Organization and Subscriber with the GUID keys for the same
 * things, and adds account, billing and resource-manager references.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// No PrimaryKey attribute and no constructor appear here, so nothing gives GUID a value on
    /// creation. ExplicitColumns limits the mapping to members marked with Column.
    /// </summary>
    [Serializable]
    [TableName("CellPhoneList")]
    [ExplicitColumns]
    [DisplayModel]
    public class CellPhoneList : CairsDBRecord<CellPhoneList>
    {
        /// <summary>
        /// Writing a backing field directly skips MarkColumnModified, so code inside the class
        /// should assign through the property when the change must be tracked.
        /// </summary>
        private System.Guid _GUID;
        /// <summary>
        /// The name in the Column attribute and the string passed to MarkColumnModified must stay
        /// identical. Renaming only one of them makes the mapped and the reported column names
        /// disagree.
        /// </summary>
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // No comparison comes before the call, so assigning the value the field already holds
            // still marks the column.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _SiteGUID;
        /// <summary>
        /// SiteGUID is a non-nullable Guid, so it can't hold null. OrganizationGUID, SubscriberGUID
        /// and the billing and resource-manager keys are nullable and can.
        /// </summary>
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        /// <summary>
        /// Site and SiteGUID are separate columns, and setting one does not touch the other.
        /// Nothing in the class keeps the name and the key consistent.
        /// </summary>
        private string _Site;
        [Column("Site")]
        public string Site
        {
            get { return _Site; }
            set { _Site = value; MarkColumnModified("Site"); }
        }

        private string _Organization;
        [Column("Organization")]
        public string Organization
        {
            get { return _Organization; }
            set { _Organization = value; MarkColumnModified("Organization"); }
        }

        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }

        private string _Telephone_Number;
        [Column("Telephone_Number")]
        public string Telephone_Number
        {
            get { return _Telephone_Number; }
            set { _Telephone_Number = value; MarkColumnModified("Telephone_Number"); }
        }

        private string _Subscriber;
        [Column("Subscriber")]
        public string Subscriber
        {
            get { return _Subscriber; }
            set { _Subscriber = value; MarkColumnModified("Subscriber"); }
        }

        private string _Job_Description;
        [Column("Job_Description")]
        public string Job_Description
        {
            get { return _Job_Description; }
            set { _Job_Description = value; MarkColumnModified("Job_Description"); }
        }

        private System.Guid? _SubscriberGUID;
        [Column("SubscriberGUID")]
        public System.Guid? SubscriberGUID
        {
            get { return _SubscriberGUID; }
            set { _SubscriberGUID = value; MarkColumnModified("SubscriberGUID"); }
        }

        private string _Cell_Misc_1;
        [Column("Cell_Misc_1")]
        public string Cell_Misc_1
        {
            get { return _Cell_Misc_1; }
            set { _Cell_Misc_1 = value; MarkColumnModified("Cell_Misc_1"); }
        }

        private string _Cell_Misc_2;
        [Column("Cell_Misc_2")]
        public string Cell_Misc_2
        {
            get { return _Cell_Misc_2; }
            set { _Cell_Misc_2 = value; MarkColumnModified("Cell_Misc_2"); }
        }

        private string _Cell_Misc_3;
        [Column("Cell_Misc_3")]
        public string Cell_Misc_3
        {
            get { return _Cell_Misc_3; }
            set { _Cell_Misc_3 = value; MarkColumnModified("Cell_Misc_3"); }
        }

        private string _Cell_Misc_4;
        [Column("Cell_Misc_4")]
        public string Cell_Misc_4
        {
            get { return _Cell_Misc_4; }
            set { _Cell_Misc_4 = value; MarkColumnModified("Cell_Misc_4"); }
        }

        private string _Cell_Misc_5;
        [Column("Cell_Misc_5")]
        public string Cell_Misc_5
        {
            get { return _Cell_Misc_5; }
            set { _Cell_Misc_5 = value; MarkColumnModified("Cell_Misc_5"); }
        }

        private string _Account_Number;
        [Column("Account_Number")]
        public string Account_Number
        {
            get { return _Account_Number; }
            set { _Account_Number = value; MarkColumnModified("Account_Number"); }
        }

        /// <summary>
        /// Nullable, so an instance on which this date was never set holds null rather than
        /// DateTime.MinValue.
        /// </summary>
        private System.DateTime? _Billing_Start_Date;
        [Column("Billing_Start_Date")]
        public System.DateTime? Billing_Start_Date
        {
            get { return _Billing_Start_Date; }
            set { _Billing_Start_Date = value; MarkColumnModified("Billing_Start_Date"); }
        }

        private System.Guid? _BillingAccountGUID;
        [Column("BillingAccountGUID")]
        public System.Guid? BillingAccountGUID
        {
            get { return _BillingAccountGUID; }
            set { _BillingAccountGUID = value; MarkColumnModified("BillingAccountGUID"); }
        }

        /// <summary>
        /// Last mapped column. A new column needs a backing field, a Column attribute and a setter
        /// that passes the same name.
        /// </summary>
        private System.Guid? _ResourceManagerGUID;
        [Column("ResourceManagerGUID")]
        public System.Guid? ResourceManagerGUID
        {
            get { return _ResourceManagerGUID; }
            set { _ResourceManagerGUID = value; MarkColumnModified("ResourceManagerGUID"); }
        }
    }
}
