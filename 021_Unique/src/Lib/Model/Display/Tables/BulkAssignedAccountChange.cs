/*
 * Maps rows of BulkAssignedAccountChange, each tying an item, named by Item_Number_or_Name and
 * typed by Item_Type, to a billed assignment, a billing account and a site, optionally to a
 * subscriber or organization, together with a charge type and billing dates. No primary key is
 * declared, and ExplicitColumns limits mapping to the Column-marked properties. Each setter writes
 * its field and then passes the column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BulkAssignedAccountChange")]
    [ExplicitColumns]
    [DisplayModel]
    public class BulkAssignedAccountChange : CairsDBRecord<BulkAssignedAccountChange>
    {
        private string _Item_Number_or_Name;
        [Column("Item_Number_or_Name")]
        public string Item_Number_or_Name
        {
            get { return _Item_Number_or_Name; }
            set { _Item_Number_or_Name = value; MarkColumnModified("Item_Number_or_Name"); }
        }

        /// <summary>
        /// ChargeType is a non-nullable byte (0 to 255), while Item_Type below is nullable, so only
        /// the item type can be absent; this class gives no meaning to either number.
        /// </summary>
        private byte _ChargeType;
        [Column("ChargeType")]
        public byte ChargeType
        {
            get { return _ChargeType; }
            set { _ChargeType = value; MarkColumnModified("ChargeType"); }
        }
    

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

        private System.Nullable<byte> _Item_Type;
        [Column("Item_Type")]
        public System.Nullable<byte> Item_Type
        {
            get { return _Item_Type; }
            set { _Item_Type = value; MarkColumnModified("Item_Type"); }
        }

        /// <summary>
        /// SiteGUID, BilledAssignmentGUID and BillingAccountGUID are non-nullable and stay
        /// Guid.Empty until set, whereas SubscriberGUID and OrganizationGUID may be null, so a row
        /// can name either of those two, both, or neither.
        /// </summary>
        private System.Guid _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private System.Nullable<System.Guid> _SubscriberGUID;
        [Column("SubscriberGUID")]
        public System.Nullable<System.Guid> SubscriberGUID
        {
            get { return _SubscriberGUID; }
            set { _SubscriberGUID = value; MarkColumnModified("SubscriberGUID"); }
        }

        private System.Nullable<System.Guid> _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Nullable<System.Guid> OrganizationGUID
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
        /// Non-nullable, so it reads as DateTime.MinValue if never assigned; the end date and
        /// bill-to date that follow are nullable.
        /// </summary>
        private System.DateTime _Billing_Start_Date;
        [Column("Billing_Start_Date")]
        public System.DateTime Billing_Start_Date
        {
            get { return _Billing_Start_Date; }
            set { _Billing_Start_Date = value; MarkColumnModified("Billing_Start_Date"); }
        }

        /// <summary>
        /// The class does not order the dates, so an end date earlier than the start date is held
        /// as given.
        /// </summary>
        private System.Nullable<System.DateTime> _Billing_End_Date;
        [Column("Billing_End_Date")]
        public System.Nullable<System.DateTime> Billing_End_Date
        {
            get { return _Billing_End_Date; }
            set { _Billing_End_Date = value; MarkColumnModified("Billing_End_Date"); }
        }

        private System.Nullable<System.DateTime> _Bill_To_Date;
        [Column("Bill_To_Date")]
        public System.Nullable<System.DateTime> Bill_To_Date
        {
            get { return _Bill_To_Date; }
            set { _Bill_To_Date = value; MarkColumnModified("Bill_To_Date"); }
        }
}
}
