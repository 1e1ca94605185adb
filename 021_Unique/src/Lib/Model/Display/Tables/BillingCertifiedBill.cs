/*
 * Stores one certification record in the BillingCertifiedBills table, holding a subscriber GUID, a
 * certified date and notes under a GUID key that the constructor generates. Each setter reports
 * its column to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingCertifiedBills")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingCertifiedBill : CairsDBRecord<BillingCertifiedBill>
    {
        public BillingCertifiedBill()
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

        private System.Guid _SubscriberGUID;
        [Column("SubscriberGUID")]
        public System.Guid SubscriberGUID
        {
            get { return _SubscriberGUID; }
            set { _SubscriberGUID = value; MarkColumnModified("SubscriberGUID"); }
        }

        /// <summary>
        /// This is non-nullable, so an instance that has not been given a date holds
        /// DateTime.MinValue.
        /// </summary>
        private System.DateTime _Certified_Date;
        [Column("Certified_Date")]
        public System.DateTime Certified_Date
        {
            get { return _Certified_Date; }
            set { _Certified_Date = value; MarkColumnModified("Certified_Date"); }
        }

        private string _Certification_Notes;
        [Column("Certification_Notes")]
        public string Certification_Notes
        {
            get { return _Certification_Notes; }
            set { _Certification_Notes = value; MarkColumnModified("Certification_Notes"); }
        }
    }
}
