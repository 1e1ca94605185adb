/*
 * Maps BillingAccountFundingType rows, each made of a GUID key and one type text. The constructor
 * generates the key through the setter because AutoIncrement is off.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingAccountFundingType")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingAccountFundingType : CairsDBRecord<BillingAccountFundingType>
    {
        public BillingAccountFundingType()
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
        /// Only the two properties marked with Column are mapped, because ExplicitColumns restricts
        /// the mapping to those properties.
        /// </summary>
        private string _Payment_or_Funding_Type;
        [Column("Payment_or_Funding_Type")]
        public string Payment_or_Funding_Type
        {
            get { return _Payment_or_Funding_Type; }
            set { _Payment_or_Funding_Type = value; MarkColumnModified("Payment_or_Funding_Type"); }
        }
    }
}
