/*
 * Maps one row of the BillingRunRateSummary view, keyed by BillingRunGUID, to a serializable
 * object. The view has no GUID column, and the class implements only IDTOBase. Each property names
 * its column in both Column attributes, and the two names must match.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.BillingRunRateSummary
{
    ///<summary>
    ///Inherited Class from IDTOBase
    ///</summary>
    [Serializable]
    [TableOrView("BillingRunRateSummary")]
    [Unique.Lib.NPoco.TableName("BillingRunRateSummary")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase
    {
        #region Properties

        /// <summary>
        /// BillingRunGUID
        /// </summary>
        [Unique.Lib.NPoco.Column("BillingRunGUID")]
        [Unique.Utilities.DTO.Reflection.Column("BillingRunGUID")]
        public Guid BillingRunGUID
        {
            get; set;
        }

        /// <summary>
        /// Billing_Currency
        /// </summary>
        [Unique.Lib.NPoco.Column("Billing_Currency")]
        [Unique.Utilities.DTO.Reflection.Column("Billing_Currency")]
        public String BillingCurrency
        {
            get; set;
        }

        /// <summary>
        /// Exchange_Rate
        /// </summary>
        [Unique.Lib.NPoco.Column("Exchange_Rate")]
        [Unique.Utilities.DTO.Reflection.Column("Exchange_Rate")]
        public decimal? ExchangeRate
        {
            // All three numeric columns are nullable decimals, so a row without a rate or amount
            // holds null rather than zero. Check HasValue before doing arithmetic, because lifted
            // operators return null when an operand is null.
            get; set;
        }

        /// <summary>
        /// Total_Amount
        /// </summary>
        [Unique.Lib.NPoco.Column("Total_Amount")]
        [Unique.Utilities.DTO.Reflection.Column("Total_Amount")]
        public decimal? TotalAmount
        {
            get; set;
        }

        /// <summary>
        /// Foreign_Currency_Total_Amount
        /// </summary>
        [Unique.Lib.NPoco.Column("Foreign_Currency_Total_Amount")]
        [Unique.Utilities.DTO.Reflection.Column("Foreign_Currency_Total_Amount")]
        public decimal? ForeignCurrencyTotalAmount
        {
            get; set;
        }

        #endregion Properties

        #region Methods

        public DTOBasic Copy()
        {
            // A shallow MemberwiseClone is enough here, because every property is a value type or
            // a string.
            return (DTOBasic)this.MemberwiseClone();
        }

        #endregion Methods
    }
}
