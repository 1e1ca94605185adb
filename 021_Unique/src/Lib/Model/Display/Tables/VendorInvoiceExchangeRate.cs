/*
 * Maps one row of the table named VendorInvoiceExchangeRate, which links a VendorInvoiceGUID to a
 * CurrencyExchangeRateTypeGUID and a CurrencyExchangeRateMainGUID. Among these records, it is the
 * only one that declares a PrimaryKey: GUID, with AutoIncrement set to false. The key value
 * therefore comes from the object itself, through the constructor.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("VendorInvoiceExchangeRate")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class VendorInvoiceExchangeRate : CairsDBRecord<VendorInvoiceExchangeRate>
    {
        /// <summary>
        /// The constructor assigns through the GUID property, so MarkColumnModified("GUID") already
        /// runs during construction, after the base constructor. Field-based deserialization such
        /// as BinaryFormatter skips constructors, so in that case GUID keeps the stored value. Any
        /// later assignment to GUID replaces the generated value.
        /// </summary>
        public VendorInvoiceExchangeRate()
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

        private System.Guid _VendorInvoiceGUID;
        [Column("VendorInvoiceGUID")]
        public System.Guid VendorInvoiceGUID
        {
            get { return _VendorInvoiceGUID; }
            set { _VendorInvoiceGUID = value; MarkColumnModified("VendorInvoiceGUID"); }
        }

        /// <summary>
        /// Both exchange-rate links are non-nullable Guids, and they read as Guid.Empty until they
        /// are assigned.
        /// </summary>
        private System.Guid _CurrencyExchangeRateTypeGUID;
        [Column("CurrencyExchangeRateTypeGUID")]
        public System.Guid CurrencyExchangeRateTypeGUID
        {
            get { return _CurrencyExchangeRateTypeGUID; }
            set { _CurrencyExchangeRateTypeGUID = value; MarkColumnModified("CurrencyExchangeRateTypeGUID"); }
        }

        private System.Guid _CurrencyExchangeRateMainGUID;
        [Column("CurrencyExchangeRateMainGUID")]
        public System.Guid CurrencyExchangeRateMainGUID
        {
            get { return _CurrencyExchangeRateMainGUID; }
            set { _CurrencyExchangeRateMainGUID = value; MarkColumnModified("CurrencyExchangeRateMainGUID"); }
        }
    }
}
