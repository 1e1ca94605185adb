/*
 * Maps a CurrencyExchangeRateType row with a generated GUID key, a type name and an optional Guid
 * that refers to a CurrencyExchangeRateMain key. Each setter reports its column through
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CurrencyExchangeRateType")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CurrencyExchangeRateType : CairsDBRecord<CurrencyExchangeRateType>
    {
        public CurrencyExchangeRateType()
        {
            // A fresh key is made per instance because the key is not auto-incremented.
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Exchange_Rate_Type;
        [Column("Exchange_Rate_Type")]
        public string Exchange_Rate_Type
        {
            get { return _Exchange_Rate_Type; }
            set { _Exchange_Rate_Type = value; MarkColumnModified("Exchange_Rate_Type"); }
        }

        /// <summary>
        /// Nullable, so a type can exist without a default. Assigning null still goes through
        /// MarkColumnModified like any other value.
        /// </summary>
        private System.Guid? _DefaultCurrencyExchangeRateMainGUID;
        [Column("DefaultCurrencyExchangeRateMainGUID")]
        public System.Guid? DefaultCurrencyExchangeRateMainGUID
        {
            get { return _DefaultCurrencyExchangeRateMainGUID; }
            set { _DefaultCurrencyExchangeRateMainGUID = value; MarkColumnModified("DefaultCurrencyExchangeRateMainGUID"); }
        }
    }
}
