/*
 * Maps a BilledAssignmentGetAccountForCallSync row. Each row carries a GUID, a Number string, a
 * required start billing date and an optional end billing date. It also carries a billing account
 * GUID and nullable organization, site, subscriber and customer code GUIDs. Unlike the sibling
 * records, it declares no primary key and has no constructor, so no column gets a generated value.
 * Setters store the value and then pass the column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// There is no PrimaryKey attribute here, so the mapping names no key column for this type.
    /// </summary>
    [Serializable]
    [TableName("BilledAssignmentGetAccountForCallSync")]
    [ExplicitColumns]
    [DisplayModel]
    public class BilledAssignmentGetAccountForCallSync : CairsDBRecord<BilledAssignmentGetAccountForCallSync>
    {
        /// <summary>
        /// GUID is never assigned on construction. It holds only what the caller or a load puts
        /// into it.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Number;
        [Column("Number")]
        public string Number
        {
            get { return _Number; }
            set { _Number = value; MarkColumnModified("Number"); }
        }

        private System.DateTime _Start_Billing_Date;
        [Column("Start_Billing_Date")]
        public System.DateTime Start_Billing_Date
        {
            get { return _Start_Billing_Date; }
            set { _Start_Billing_Date = value; MarkColumnModified("Start_Billing_Date"); }
        }

        /// <summary>
        /// Start_Billing_Date always holds a value, while End_Billing_Date may be null. Code
        /// reading these rows must handle a missing end date.
        /// </summary>
        private System.DateTime? _End_Billing_Date;
        [Column("End_Billing_Date")]
        public System.DateTime? End_Billing_Date
        {
            get { return _End_Billing_Date; }
            set { _End_Billing_Date = value; MarkColumnModified("End_Billing_Date"); }
        }

        private System.Guid _BillingAccountGUID;
        [Column("BillingAccountGUID")]
        public System.Guid BillingAccountGUID
        {
            get { return _BillingAccountGUID; }
            set { _BillingAccountGUID = value; MarkColumnModified("BillingAccountGUID"); }
        }

        /// <summary>
        /// BillingAccountGUID is non-nullable, but organization, site, subscriber and customer code
        /// may each be null independently.
        /// </summary>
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

        private System.Guid? _SubscriberGUID;
        [Column("SubscriberGUID")]
        public System.Guid? SubscriberGUID
        {
            get { return _SubscriberGUID; }
            set { _SubscriberGUID = value; MarkColumnModified("SubscriberGUID"); }
        }

        private System.Guid? _CustomerCodeGUID;
        [Column("CustomerCodeGUID")]
        public System.Guid? CustomerCodeGUID
        {
            get { return _CustomerCodeGUID; }
            set { _CustomerCodeGUID = value; MarkColumnModified("CustomerCodeGUID"); }
        }
    }
}
