/*
 * Represents a row of BillingCustomerCodeSyncRequest that pairs a customer code GUID with a
 * request date. No key attribute or constructor is declared, so both values come only from whoever
 * sets them, and each setter reports its column to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingCustomerCodeSyncRequest")]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingCustomerCodeSyncRequest : CairsDBRecord<BillingCustomerCodeSyncRequest>
    {
        private System.Guid _CustomerCodeGUID;
        [Column("CustomerCodeGUID")]
        public System.Guid CustomerCodeGUID
        {
            get { return _CustomerCodeGUID; }
            set { _CustomerCodeGUID = value; MarkColumnModified("CustomerCodeGUID"); }
        }

        private System.DateTime _Request_Date;
        [Column("Request_Date")]
        public System.DateTime Request_Date
        {
            get { return _Request_Date; }
            set { _Request_Date = value; MarkColumnModified("Request_Date"); }
        }
    }
}
