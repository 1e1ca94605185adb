/*
 * Maps BillingAccountFundingLocation rows, each made of a GUID key and one location text. The
 * constructor draws the key because AutoIncrement is off.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingAccountFundingLocation")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingAccountFundingLocation : CairsDBRecord<BillingAccountFundingLocation>
    {
        public BillingAccountFundingLocation()
        {
            // Assigning through the property means MarkColumnModified has already been called for
            // GUID on a fresh instance.
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Payment_or_Funding_Location;
        [Column("Payment_or_Funding_Location")]
        public string Payment_or_Funding_Location
        {
            get { return _Payment_or_Funding_Location; }
            set { _Payment_or_Funding_Location = value; MarkColumnModified("Payment_or_Funding_Location"); }
        }
    }
}
