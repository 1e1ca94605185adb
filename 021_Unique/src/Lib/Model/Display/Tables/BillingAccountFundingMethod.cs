/*
 * Maps BillingAccountFundingMethod rows, each made of a GUID key and one method text. The
 * constructor generates the key through the setter because AutoIncrement is off.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingAccountFundingMethod")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingAccountFundingMethod : CairsDBRecord<BillingAccountFundingMethod>
    {
        public BillingAccountFundingMethod()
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

        /// <summary>
        /// Payment_or_Funding_Method is an unchecked string, so null and empty values are stored
        /// exactly as given.
        /// </summary>
        private string _Payment_or_Funding_Method;
        [Column("Payment_or_Funding_Method")]
        public string Payment_or_Funding_Method
        {
            get { return _Payment_or_Funding_Method; }
            set { _Payment_or_Funding_Method = value; MarkColumnModified("Payment_or_Funding_Method"); }
        }
    }
}
