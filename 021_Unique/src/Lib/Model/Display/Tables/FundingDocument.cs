/*
 * Maps a FundingDocument row keyed by GUID and linked to a BillingAccountFundingGUID.
 * AutoIncrement is off, so the key comes from the constructor rather than the database.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("FundingDocument")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class FundingDocument : CairsDBRecord<FundingDocument>
    {
        public FundingDocument()
        {
            // Assigning through the property rather than the field means GUID is already marked
            // modified on a new instance. Every object built this way gets a fresh key.
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _BillingAccountFundingGUID;
        [Column("BillingAccountFundingGUID")]
        public System.Guid BillingAccountFundingGUID
        {
            get { return _BillingAccountFundingGUID; }
            // Non-nullable, so a document instance cannot be without a funding link value.
            set { _BillingAccountFundingGUID = value; MarkColumnModified("BillingAccountFundingGUID"); }
        }
    }
}
