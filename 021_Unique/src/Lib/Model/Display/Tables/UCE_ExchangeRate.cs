/*
 * Holds one row of UCE_ExchangeRate, pairing a CallPricingGroupGUID with an optional conversion
 * date and a double conversion rate. The constructor gives each new row its own GUID, and each
 * setter reports the changed column by name.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("UCE_ExchangeRate")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class UCE_ExchangeRate : CairsDBRecord<UCE_ExchangeRate>
    {
        public UCE_ExchangeRate()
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

        private System.Guid _CallPricingGroupGUID;
        [Column("CallPricingGroupGUID")]
        public System.Guid CallPricingGroupGUID
        {
            get { return _CallPricingGroupGUID; }
            set { _CallPricingGroupGUID = value; MarkColumnModified("CallPricingGroupGUID"); }
        }

        /// <summary>
        /// Conversion_Date is nullable, so a row can exist with no date; a fresh object has it
        /// null.
        /// </summary>
        private System.DateTime? _Conversion_Date;
        [Column("Conversion_Date")]
        public System.DateTime? Conversion_Date
        {
            get { return _Conversion_Date; }
            set { _Conversion_Date = value; MarkColumnModified("Conversion_Date"); }
        }

        /// <summary>
        /// Conversion_Rate is a binary double starting at 0, so a value such as 0.1 is stored only
        /// approximately.
        /// </summary>
        private double _Conversion_Rate;
        [Column("Conversion_Rate")]
        public double Conversion_Rate
        {
            get { return _Conversion_Rate; }
            set { _Conversion_Rate = value; MarkColumnModified("Conversion_Rate"); }
        }
    }
}
