/*
 * Maps one row of the BilledAssignmentAccountByMostRecentBilling table. Its nine columns, names
 * and types match BilledAssignmentAccount exactly. Unlike that class, it declares no primary key
 * and has no constructor, so its GUID is not generated and remains unset until assigned or read
 * in. Each setter stores its value and passes the column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// No PrimaryKey attribute, so the GUID column is just another mapped value here.
    /// </summary>
    [Serializable]
    [TableName("BilledAssignmentAccountByMostRecentBilling")]
    [ExplicitColumns]
    [DisplayModel]
    public class BilledAssignmentAccountByMostRecentBilling : CairsDBRecord<BilledAssignmentAccountByMostRecentBilling>
    {
        /// <summary>
        /// There is no constructor filling this in, unlike BilledAssignmentAccount, so a new
        /// instance has no generated GUID.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _BilledAssignmentGUID;
        [Column("BilledAssignmentGUID")]
        public System.Guid BilledAssignmentGUID
        {
            get { return _BilledAssignmentGUID; }
            set { _BilledAssignmentGUID = value; MarkColumnModified("BilledAssignmentGUID"); }
        }

        /// <summary>
        /// A byte, so the charge type takes values from 0 to 255; the meaning of each is not
        /// defined here.
        /// </summary>
        private byte _ChargeType;
        [Column("ChargeType")]
        public byte ChargeType
        {
            get { return _ChargeType; }
            set { _ChargeType = value; MarkColumnModified("ChargeType"); }
        }

        /// <summary>
        /// SiteGUID and BillingAccountGUID are non-nullable, so each row names both; SubscriberGUID
        /// and OrganizationGUID may be null.
        /// </summary>
        private System.Guid _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private System.Guid? _SubscriberGUID;
        [Column("SubscriberGUID")]
        public System.Guid? SubscriberGUID
        {
            get { return _SubscriberGUID; }
            set { _SubscriberGUID = value; MarkColumnModified("SubscriberGUID"); }
        }

        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }

        private System.Guid _BillingAccountGUID;
        [Column("BillingAccountGUID")]
        public System.Guid BillingAccountGUID
        {
            get { return _BillingAccountGUID; }
            set { _BillingAccountGUID = value; MarkColumnModified("BillingAccountGUID"); }
        }

        /// <summary>
        /// The start date is non-nullable and the end date nullable, with no ordering check between
        /// them.
        /// </summary>
        private System.DateTime _Billing_Start_Date;
        [Column("Billing_Start_Date")]
        public System.DateTime Billing_Start_Date
        {
            get { return _Billing_Start_Date; }
            set { _Billing_Start_Date = value; MarkColumnModified("Billing_Start_Date"); }
        }

        private System.DateTime? _Billing_End_Date;
        [Column("Billing_End_Date")]
        public System.DateTime? Billing_End_Date
        {
            get { return _Billing_End_Date; }
            set { _Billing_End_Date = value; MarkColumnModified("Billing_End_Date"); }
        }
    }
}
