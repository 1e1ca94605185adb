/*
 * Links one billing account GUID to one subscriber GUID as a BillingAccountSubscriberAssoc row
 * that has its own GUID key.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingAccountSubscriberAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingAccountSubscriberAssoc : CairsDBRecord<BillingAccountSubscriberAssoc>
    {
        public BillingAccountSubscriberAssoc()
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

        private System.Guid _BillingAccountGUID;
        [Column("BillingAccountGUID")]
        public System.Guid BillingAccountGUID
        {
            get { return _BillingAccountGUID; }
            set { _BillingAccountGUID = value; MarkColumnModified("BillingAccountGUID"); }
        }

        /// <summary>
        /// Both link GUIDs are non-nullable and hold Guid.Empty until they are assigned.
        /// </summary>
        private System.Guid _SubscriberGUID;
        [Column("SubscriberGUID")]
        public System.Guid SubscriberGUID
        {
            get { return _SubscriberGUID; }
            set { _SubscriberGUID = value; MarkColumnModified("SubscriberGUID"); }
        }
    }
}
