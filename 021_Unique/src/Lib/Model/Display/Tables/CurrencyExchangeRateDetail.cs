/*
 * Maps one row of the CurrencyExchangeRateDetail table to an object holding a GUID, a parent
 * main-record GUID, a decimal rate, a start date and a byte direction code. Each setter stores the
 * value and then calls MarkColumnModified with its column name, so every write through a property
 * is reported per column.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// There is no PrimaryKey attribute and no constructor here, so GUID stays Guid.Empty until a
    /// caller or a load sets it.
    /// </summary>
    [Serializable]
    [TableName("CurrencyExchangeRateDetail")]
    [ExplicitColumns]
    [DisplayModel]
    public class CurrencyExchangeRateDetail : CairsDBRecord<CurrencyExchangeRateDetail>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _CurrencyExchangeRateMainGUID;
        [Column("CurrencyExchangeRateMainGUID")]
        public System.Guid CurrencyExchangeRateMainGUID
        {
            get { return _CurrencyExchangeRateMainGUID; }
            set { _CurrencyExchangeRateMainGUID = value; MarkColumnModified("CurrencyExchangeRateMainGUID"); }
        }

        /// <summary>
        /// Held as a decimal, so a rate such as 1.2345 keeps its exact digits.
        /// </summary>
        private decimal _Exchange_Rate;
        [Column("Exchange_Rate")]
        public decimal Exchange_Rate
        {
            get { return _Exchange_Rate; }
            set { _Exchange_Rate = value; MarkColumnModified("Exchange_Rate"); }
        }

        private System.DateTime _Starting_Date;
        [Column("Starting_Date")]
        public System.DateTime Starting_Date
        {
            get { return _Starting_Date; }
            set { _Starting_Date = value; MarkColumnModified("Starting_Date"); }
        }

        private byte _Conversion_Direction;
        [Column("Conversion_Direction")]
        public byte Conversion_Direction
        {
            get { return _Conversion_Direction; }
            set { _Conversion_Direction = value; MarkColumnModified("Conversion_Direction"); }
        }
    }
}
