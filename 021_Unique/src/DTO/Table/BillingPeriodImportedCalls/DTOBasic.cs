/*
 * Holds one row of the BillingPeriodImportedCalls table as a mutable object with one property per
 * column. Each property carries two Column attributes, one from Unique.Utilities.DTO.Reflection
 * and one from the NPoco mapper, and both take their column name from the matching SchemaDef
 * constant, so names are spelled only in SchemaDef. Query.GetHelper builds its helper over this
 * type, Compare.IsMatch compares two instances field by field, and Copy makes a detached
 * duplicate. Non-nullable value properties of a new instance start at their type defaults
 * (Guid.Empty, DateTime.MinValue, 0, false) rather than null.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.BillingPeriodImportedCalls
{
    /// <summary>
    /// The table name is given twice, to TableOrView and to NPoco's TableName, both from
    /// SchemaDef.TableOrViewName. ExplicitColumns makes NPoco map only properties that carry its
    /// Column attribute, so a new property needs that attribute to be read or written, and also a
    /// line in Compare.IsMatch to take part in matching.
    /// </summary>
    [Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// GUID maps to the GUID column; as a non-nullable Guid it is Guid.Empty on a new instance
        /// until assigned, and Compare.IsMatch checks it before any other field.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        /// <summary>
        /// Unlike most Guid properties below, BillingRunGUID is a plain Guid, so it can never hold
        /// null; an unset value is Guid.Empty, which Compare.IsMatch treats as an ordinary value.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBillingRunGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdBillingRunGUID)]
        public Guid BillingRunGUID { get; set; }

        /// <summary>
        /// The property name differs from its column: SchemaDef.FdCallDateandTime maps
        /// CallDateandTime to Call_Date_and_Time, so hand-written SQL must use the column name, not
        /// the property name.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCallDateandTime)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCallDateandTime)]
        public DateTime CallDateandTime { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdExtension)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdExtension)]
        public string Extension { get; set; }

        /// <summary>
        /// ItemType is byte?, so it holds 0 to 255 or null; null and 0 are different values, both
        /// in the table and in Compare.IsMatch.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdItemType)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdItemType)]
        public byte? ItemType { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCommercialNumber)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCommercialNumber)]
        public string CommercialNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCalledNumber)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCalledNumber)]
        public string CalledNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdAuthCode)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdAuthCode)]
        public string AuthCode { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCallType)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCallType)]
        public string CallType { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCountry)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCountry)]
        public string Country { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdState)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdState)]
        public string State { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCity)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCity)]
        public string City { get; set; }

        /// <summary>
        /// DurationInSeconds is long?, so null is kept distinct from 0.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDurationInSeconds)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdDurationInSeconds)]
        public long? DurationInSeconds { get; set; }

        /// <summary>
        /// DataUsageInKB is double?, a binary floating-point type, so a computed value such as 0.1
        /// + 0.2 is not exactly 0.3, and two rows that look alike can still fail Compare.IsMatch.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDataUsageInKB)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdDataUsageInKB)]
        public double? DataUsageInKB { get; set; }

        /// <summary>
        /// Cost is a non-nullable decimal while ForeignCurrencyCost below is decimal?, so a new
        /// record has Cost 0m but ForeignCurrencyCost null until it is set.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCost)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCost)]
        public decimal Cost { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdForeignCurrencyCost)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdForeignCurrencyCost)]
        public decimal? ForeignCurrencyCost { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTariff)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdTariff)]
        public string Tariff { get; set; }

        /// <summary>
        /// ChargeType and BillingActionType are non-nullable bytes, so both default to 0 and range
        /// from 0 to 255; this class defines no meaning for their values.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdChargeType)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdChargeType)]
        public byte ChargeType { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSite)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSite)]
        public string Site { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdAccountNumber)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdAccountNumber)]
        public string AccountNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCustomerCode)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCustomerCode)]
        public string CustomerCode { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdFundedProgram)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdFundedProgram)]
        public string FundedProgram { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrganizationName)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdOrganizationName)]
        public string OrganizationName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrganizationPath)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdOrganizationPath)]
        public string OrganizationPath { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSubscriberName)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSubscriberName)]
        public string SubscriberName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdVendorName)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdVendorName)]
        public string VendorName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdInvoiceNumber)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdInvoiceNumber)]
        public string InvoiceNumber { get; set; }

        /// <summary>
        /// InvoiceDate, unlike most fields, is a non-nullable DateTime, so a new instance holds
        /// DateTime.MinValue.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdInvoiceDate)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdInvoiceDate)]
        public DateTime InvoiceDate { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCustomerNumber)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCustomerNumber)]
        public string CustomerNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdExchangeRateType)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdExchangeRateType)]
        public string ExchangeRateType { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBillingCurrency)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdBillingCurrency)]
        public string BillingCurrency { get; set; }

        /// <summary>
        /// ExchangeRate is decimal? and is stored apart from the ExchangeRateType and
        /// BillingCurrency strings above and the exchange-rate GUIDs below; nothing in this class
        /// keeps these consistent with each other.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdExchangeRate)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdExchangeRate)]
        public decimal? ExchangeRate { get; set; }

        /// <summary>
        /// IsMissionFunded is a plain bool, so it is false on a new instance and cannot be null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdIsMissionFunded)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdIsMissionFunded)]
        public bool IsMissionFunded { get; set; }

        /// <summary>
        /// TypeofServiceID (string) and TypeOfServiceGUID (Guid?) are separate columns whose names
        /// differ in casing; setting one does not change the other.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTypeofServiceID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdTypeofServiceID)]
        public string TypeofServiceID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBillingActionType)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdBillingActionType)]
        public byte BillingActionType { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdVendorInvoiceGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdVendorInvoiceGUID)]
        public Guid VendorInvoiceGUID { get; set; }

        /// <summary>
        /// From here most reference GUIDs are Guid?, so null and Guid.Empty are distinct values,
        /// both when stored and in Compare.IsMatch.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTypeOfServiceGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdTypeOfServiceGUID)]
        public Guid? TypeOfServiceGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdVendorGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdVendorGUID)]
        public Guid? VendorGUID { get; set; }

        /// <summary>
        /// OriginalCallRecordGUID and VendorImportFileGUID below are non-nullable Guid, unlike
        /// their neighbours, so they read Guid.Empty when unset.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOriginalCallRecordGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdOriginalCallRecordGUID)]
        public Guid OriginalCallRecordGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBillingAccountGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdBillingAccountGUID)]
        public Guid? BillingAccountGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrganizationGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdOrganizationGUID)]
        public Guid? OrganizationGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSiteGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSiteGUID)]
        public Guid? SiteGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSubscriberGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSubscriberGUID)]
        public Guid? SubscriberGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdVendorImportFileGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdVendorImportFileGUID)]
        public Guid VendorImportFileGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCustomerCodeGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCustomerCodeGUID)]
        public Guid? CustomerCodeGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdFundedProgramGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdFundedProgramGUID)]
        public Guid? FundedProgramGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdFundedAccountAssocGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdFundedAccountAssocGUID)]
        public Guid? FundedAccountAssocGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCurrencyExchangeRateDetailGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCurrencyExchangeRateDetailGUID)]
        public Guid? CurrencyExchangeRateDetailGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdExchangeRateTypeGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdExchangeRateTypeGUID)]
        public Guid? ExchangeRateTypeGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCurrencyExchangeRateMainGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCurrencyExchangeRateMainGUID)]
        public Guid? CurrencyExchangeRateMainGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdRebilledBillingRunGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdRebilledBillingRunGUID)]
        public Guid? RebilledBillingRunGUID { get; set; }

        /// <summary>
        /// The ten VendorCallMiscellaneous strings map to columns Vendor_Call_Miscellaneous_1
        /// through _10; the class gives them no further meaning.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdVendorCallMiscellaneous1)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdVendorCallMiscellaneous1)]
        public string VendorCallMiscellaneous1 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdVendorCallMiscellaneous2)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdVendorCallMiscellaneous2)]
        public string VendorCallMiscellaneous2 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdVendorCallMiscellaneous3)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdVendorCallMiscellaneous3)]
        public string VendorCallMiscellaneous3 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdVendorCallMiscellaneous4)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdVendorCallMiscellaneous4)]
        public string VendorCallMiscellaneous4 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdVendorCallMiscellaneous5)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdVendorCallMiscellaneous5)]
        public string VendorCallMiscellaneous5 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdVendorCallMiscellaneous6)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdVendorCallMiscellaneous6)]
        public string VendorCallMiscellaneous6 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdVendorCallMiscellaneous7)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdVendorCallMiscellaneous7)]
        public string VendorCallMiscellaneous7 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdVendorCallMiscellaneous8)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdVendorCallMiscellaneous8)]
        public string VendorCallMiscellaneous8 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdVendorCallMiscellaneous9)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdVendorCallMiscellaneous9)]
        public string VendorCallMiscellaneous9 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdVendorCallMiscellaneous10)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdVendorCallMiscellaneous10)]
        public string VendorCallMiscellaneous10 { get; set; }

        /// <summary>
        /// TransactionNumber is Int32? (int?), so it holds any 32-bit signed value or null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTransactionNumber)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdTransactionNumber)]
        public Int32? TransactionNumber { get; set; }

        /// <summary>
        /// Returns a shallow copy of this object
        /// </summary>
        public DTOBasic Copy()
        {
            // MemberwiseClone copies every field, and all properties here are value types,
            // nullable value types or immutable strings, so the copy can be changed without
            // affecting the original even though it is shallow.
            return (DTOBasic)MemberwiseClone();
        }

    }

}
