/*
 * Holds one row of the VendorImportCallDetailBilled view as a plain object, with one property per
 * column. Each property is tied to its column twice, through a reflection ColumnAttribute and an
 * NPoco Column attribute, and both take the constant from the SchemaDef in the same namespace. The
 * class names the view through both a TableOrView and a TableName attribute, and carries
 * ExplicitColumns. The Query class in this namespace builds its queries over this type, and Copy
 * returns a detached duplicate of an instance. A new property needs both attributes and a matching
 * SchemaDef constant to line up with the others.
 */
using System;
using System.Linq;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.VendorImportCallDetailBilled
{
    /// <summary>
    /// Class Name : DTOBasic
    /// </summary>
    [Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// GUID, VendorInvoiceFileGUID and VendorInvoiceGUID are non-nullable Guid values, so a new
        /// instance holds the type's default rather than null until a value is assigned or loaded.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdVendorInvoiceFileGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdVendorInvoiceFileGUID)]
        public Guid VendorInvoiceFileGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdVendorInvoiceGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdVendorInvoiceGUID)]
        public Guid VendorInvoiceGUID { get; set; }

        /// <summary>
        /// CallDate and CallTime are two separate nullable DateTime values, and each is null when
        /// the column has no value; no member of this class combines them.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdCallDate)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCallDate)]
        public DateTime? CallDate { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdCallTime)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCallTime)]
        public DateTime? CallTime { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdExtension)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdExtension)]
        public String Extension { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdCustomerCode)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCustomerCode)]
        public String CustomerCode { get; set; }

        /// <summary>
        /// SiteGUID and OrganizationGUID are nullable, unlike the three keys above, so null is a
        /// possible value here. The text columns Site, OrganizationName and OrganizationPath are
        /// separate properties and are not derived from these.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSiteGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSiteGUID)]
        public Guid? SiteGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSite)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSite)]
        public String Site { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdOrganizationGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdOrganizationGUID)]
        public Guid? OrganizationGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdOrganizationName)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdOrganizationName)]
        public String OrganizationName { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdOrganizationPath)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdOrganizationPath)]
        public String OrganizationPath { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdCommercialNumber)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCommercialNumber)]
        public String CommercialNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdCallType)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCallType)]
        public String CallType { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdAuthCode)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdAuthCode)]
        public String AuthCode { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdCountry)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCountry)]
        public String Country { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdState)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdState)]
        public String State { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdCity)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCity)]
        public String City { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdCalledNumber)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCalledNumber)]
        public String CalledNumber { get; set; }

        /// <summary>
        /// The duration is an Int64 count of seconds, for example 125 for a call of two minutes and
        /// five seconds. It is nullable, so a row with no duration reads null rather than 0.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdDurationInSeconds)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdDurationInSeconds)]
        public Int64? DurationInSeconds { get; set; }

        /// <summary>
        /// Data usage is a nullable Double in kilobytes, so it can hold fractional amounts, unlike
        /// the whole-second duration above.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdDataUsageInKB)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdDataUsageInKB)]
        public Double? DataUsageInKB { get; set; }

        /// <summary>
        /// Cost is a non-nullable Decimal, so an instance that never had it set reads 0, which
        /// cannot be told apart from a call that really cost nothing.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdCost)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCost)]
        public Decimal Cost { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdCurrencySymbol)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCurrencySymbol)]
        public String CurrencySymbol { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdBillingCurrency)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdBillingCurrency)]
        public String BillingCurrency { get; set; }

        /// <summary>
        /// ExchangeRate and ForeignCurrency are nullable Decimal values, while BillingCurrency and
        /// CurrencySymbol are text. Nothing in this class converts Cost by the rate.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdExchangeRate)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdExchangeRate)]
        public Decimal? ExchangeRate { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdTariff)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdTariff)]
        public String Tariff { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdForeignCurrency)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdForeignCurrency)]
        public Decimal? ForeignCurrency { get; set; }

        /// <summary>
        /// The ten miscellaneous columns are all free-text strings. Each one maps to its own
        /// numbered SchemaDef constant, so keep each number paired with its constant when editing.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdVendorCallMiscellaneous1)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdVendorCallMiscellaneous1)]
        public String VendorCallMiscellaneous1 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdVendorCallMiscellaneous2)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdVendorCallMiscellaneous2)]
        public String VendorCallMiscellaneous2 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdVendorCallMiscellaneous3)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdVendorCallMiscellaneous3)]
        public String VendorCallMiscellaneous3 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdVendorCallMiscellaneous4)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdVendorCallMiscellaneous4)]
        public String VendorCallMiscellaneous4 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdVendorCallMiscellaneous5)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdVendorCallMiscellaneous5)]
        public String VendorCallMiscellaneous5 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdVendorCallMiscellaneous6)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdVendorCallMiscellaneous6)]
        public String VendorCallMiscellaneous6 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdVendorCallMiscellaneous7)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdVendorCallMiscellaneous7)]
        public String VendorCallMiscellaneous7 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdVendorCallMiscellaneous8)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdVendorCallMiscellaneous8)]
        public String VendorCallMiscellaneous8 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdVendorCallMiscellaneous9)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdVendorCallMiscellaneous9)]
        public String VendorCallMiscellaneous9 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdVendorCallMiscellaneous10)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdVendorCallMiscellaneous10)]
        public String VendorCallMiscellaneous10 { get; set; }

        /// <summary>
        /// BillingRunCreationDate and InvoiceDate are non-nullable DateTime values, so when unset
        /// they read DateTime.MinValue, unlike the nullable call date and time.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdBillingRunCreationDate)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdBillingRunCreationDate)]
        public DateTime BillingRunCreationDate { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdInvoiceNumber)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdInvoiceNumber)]
        public String InvoiceNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdInvoiceDate)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdInvoiceDate)]
        public DateTime InvoiceDate { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdVendorName)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdVendorName)]
        public String VendorName { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdCustomerNumber)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCustomerNumber)]
        public String CustomerNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdFileName)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdFileName)]
        public String FileName { get; set; }


        /// <summary>
        /// Create a copy from current object
        /// </summary>
        /// <returns>The copy.</returns>
        public DTOBasic Copy()
        {
            // MemberwiseClone makes a shallow copy. Every property here is either a string or a
            // value type, so the copy shares nothing mutable with the original, and setting a
            // property on one leaves the other as it was.
            DTOBasic obj = (DTOBasic)this.MemberwiseClone();
            return obj;
        }
    }
}
