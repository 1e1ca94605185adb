/*
 * Describes one row of the BillingPeriodAggregate table for two mapping layers at once. Every
 * property carries the project's own Column attribute and an NPoco Column attribute, and both take
 * the same SchemaDef constant, so the two layers read and write the same column names. The GUID
 * property is the primary key for both layers. Compare.IsMatch reads these properties field by
 * field, while Query and SchemaName build queries against the same table. Clone and Copy both
 * return a shallow member-by-member copy.
 */
using System;
using Unique.Utilities;
using NPoco = Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities.DTO;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.BillingPeriodAggregate {
    /// <summary>
    /// NPoco's ExplicitColumns maps only properties tagged with NPoco.Column. A new property
    /// without that attribute is skipped by NPoco on reads and writes.
    /// </summary>
    [Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
    [NPoco.TableName(SchemaDef.TableOrViewName)]
    [NPoco.PrimaryKey(SchemaDef.FdGUID)]
    [NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase , GUIDField {
        /// <summary>
        /// MemberwiseClone copies field values. Every property here is a value type or an immutable
        /// string, so the copy can be changed without touching the source. A reference-type
        /// property added later would be shared between the two objects.
        /// </summary>
        public DTOBasic Clone() {
            return (DTOBasic)this.MemberwiseClone();
        }

        /// <summary>
        /// Both attributes mark GUID as the key. IsMatch also compares it, so two rows with
        /// identical data but different keys do not match.
        /// </summary>
        [PrimaryKey]
        [Column(SchemaDef.FdGUID)]
        [NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }
        [Column(SchemaDef.FdBillingRunGUID)]
        [NPoco.Column(SchemaDef.FdBillingRunGUID)]
        public Guid BillingRunGUID { get; set; }
        [Column(SchemaDef.FdSite)]
        [NPoco.Column(SchemaDef.FdSite)]
        public string Site { get; set; }
        [Column(SchemaDef.FdFundedProgram)]
        [NPoco.Column(SchemaDef.FdFundedProgram)]
        public string FundedProgram { get; set; }
        [Column(SchemaDef.FdAccountNumber)]
        [NPoco.Column(SchemaDef.FdAccountNumber)]
        public string AccountNumber { get; set; }
        [Column(SchemaDef.FdCustomerCode)]
        [NPoco.Column(SchemaDef.FdCustomerCode)]
        public string CustomerCode { get; set; }
        [Column(SchemaDef.FdVendorName)]
        [NPoco.Column(SchemaDef.FdVendorName)]
        public string VendorName { get; set; }
        [Column(SchemaDef.FdInvoiceNumber)]
        [NPoco.Column(SchemaDef.FdInvoiceNumber)]
        public string InvoiceNumber { get; set; }
        [Column(SchemaDef.FdExchangeRateType)]
        [NPoco.Column(SchemaDef.FdExchangeRateType)]
        public string ExchangeRateType { get; set; }
        [Column(SchemaDef.FdBillingCurrency)]
        [NPoco.Column(SchemaDef.FdBillingCurrency)]
        public string BillingCurrency { get; set; }
        [Column(SchemaDef.FdOrganizationName)]
        [NPoco.Column(SchemaDef.FdOrganizationName)]
        public string OrganizationName { get; set; }
        [Column(SchemaDef.FdTypeofServiceID)]
        [NPoco.Column(SchemaDef.FdTypeofServiceID)]
        public string TypeofServiceID { get; set; }
        [Column(SchemaDef.FdCallType)]
        [NPoco.Column(SchemaDef.FdCallType)]
        public string CallType { get; set; }
        /// <summary>
        /// The three type codes are bytes, so they hold 0 to 255, and an int value must be cast
        /// before assignment.
        /// </summary>
        [Column(SchemaDef.FdBillingActionType)]
        [NPoco.Column(SchemaDef.FdBillingActionType)]
        public byte BillingActionType { get; set; }
        [Column(SchemaDef.FdCostType)]
        [NPoco.Column(SchemaDef.FdCostType)]
        public byte CostType { get; set; }
        [Column(SchemaDef.FdChargeType)]
        [NPoco.Column(SchemaDef.FdChargeType)]
        public byte ChargeType { get; set; }
        [Column(SchemaDef.FdIsMissionFunded)]
        [NPoco.Column(SchemaDef.FdIsMissionFunded)]
        public bool IsMissionFunded { get; set; }
        [Column(SchemaDef.FdTotalAmount)]
        [NPoco.Column(SchemaDef.FdTotalAmount)]
        public decimal TotalAmount { get; set; }
        /// <summary>
        /// This amount is nullable, so a missing foreign-currency amount is stored as null rather
        /// than 0, and the two compare as different.
        /// </summary>
        [Column(SchemaDef.FdForeignCurrencyTotalAmount)]
        [NPoco.Column(SchemaDef.FdForeignCurrencyTotalAmount)]
        public decimal? ForeignCurrencyTotalAmount { get; set; }
        [Column(SchemaDef.FdExchangeRate)]
        [NPoco.Column(SchemaDef.FdExchangeRate)]
        public decimal? ExchangeRate { get; set; }
        [Column(SchemaDef.FdSiteGUID)]
        [NPoco.Column(SchemaDef.FdSiteGUID)]
        public Guid? SiteGUID { get; set; }
        /// <summary>
        /// Unlike most of the reference GUIDs this one is not nullable, so an unset value is
        /// default(Guid) rather than null.
        /// </summary>
        [Column(SchemaDef.FdBillingFundedProgramGUID)]
        [NPoco.Column(SchemaDef.FdBillingFundedProgramGUID)]
        public Guid BillingFundedProgramGUID { get; set; }
        [Column(SchemaDef.FdFundedAccountAssocGUID)]
        [NPoco.Column(SchemaDef.FdFundedAccountAssocGUID)]
        public Guid? FundedAccountAssocGUID { get; set; }
        [Column(SchemaDef.FdBillingAccountGUID)]
        [NPoco.Column(SchemaDef.FdBillingAccountGUID)]
        public Guid? BillingAccountGUID { get; set; }
        [Column(SchemaDef.FdVendorGUID)]
        [NPoco.Column(SchemaDef.FdVendorGUID)]
        public Guid? VendorGUID { get; set; }
        [Column(SchemaDef.FdOrganizationGUID)]
        [NPoco.Column(SchemaDef.FdOrganizationGUID)]
        public Guid? OrganizationGUID { get; set; }
        [Column(SchemaDef.FdTypeOfServiceGUID)]
        [NPoco.Column(SchemaDef.FdTypeOfServiceGUID)]
        public Guid? TypeOfServiceGUID { get; set; }
        [Column(SchemaDef.FdCustomerCodeGUID)]
        [NPoco.Column(SchemaDef.FdCustomerCodeGUID)]
        public Guid? CustomerCodeGUID { get; set; }
        [Column(SchemaDef.FdVendorInvoiceGUID)]
        [NPoco.Column(SchemaDef.FdVendorInvoiceGUID)]
        public Guid? VendorInvoiceGUID { get; set; }
        [Column(SchemaDef.FdExchangeRateTypeGUID)]
        [NPoco.Column(SchemaDef.FdExchangeRateTypeGUID)]
        public Guid? ExchangeRateTypeGUID { get; set; }
        [Column(SchemaDef.FdCurrencyExchangeRateMainGUID)]
        [NPoco.Column(SchemaDef.FdCurrencyExchangeRateMainGUID)]
        public Guid? CurrencyExchangeRateMainGUID { get; set; }
        [Column(SchemaDef.FdCurrencyExchangeRateDetailGUID)]
        [NPoco.Column(SchemaDef.FdCurrencyExchangeRateDetailGUID)]
        public Guid? CurrencyExchangeRateDetailGUID { get; set; }
        [Column(SchemaDef.FdValidated)]
        [NPoco.Column(SchemaDef.FdValidated)]
        public bool Validated { get; set; }
        [Column(SchemaDef.FdSubscriberGUID)]
        [NPoco.Column(SchemaDef.FdSubscriberGUID)]
        public Guid? SubscriberGUID { get; set; }
        /// <summary>
        /// Nothing in this class ties ValidatedDate to the Validated flag; each is set and compared
        /// on its own.
        /// </summary>
        [Column(SchemaDef.FdValidatedDate)]
        [NPoco.Column(SchemaDef.FdValidatedDate)]
        public DateTime? ValidatedDate { get; set; }

        /// <summary>
        /// Gives the same result as Clone: a shallow copy of all fields.
        /// </summary>
        public DTOBasic Copy() {
            return (DTOBasic) this.MemberwiseClone();
        }
    }
}
