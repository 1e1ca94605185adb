/*
 * Maps each row of the FundedProgramDynamicBillingFV50 view onto one DTOBasic object. Every column
 * name comes from the SchemaDef constants in this namespace, so the NPoco mapping, the reflection
 * mapping and the SchemaName methods all read one spelling. A rename in SchemaDef therefore
 * reaches all three at once. Copy returns a separate instance that callers can edit without
 * touching the original.
 */
using System;
using System.ComponentModel.DataAnnotations;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities.DTO;

namespace Unique.DTO.View.FundedProgramDynamicBillingFV50
{
	/// <summary>
	/// ExplicitColumns makes NPoco map only properties marked with a Column attribute. The view
	/// name is given to both attribute sets and should match SchemaDef.TableOrViewName.
	/// </summary>
	[Serializable]
	[Unique.Utilities.DTO.Reflection.TableOrView("FundedProgramDynamicBillingFV50")]
	[TableName("FundedProgramDynamicBillingFV50")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		/// <summary>
		/// GUID and BillingRunGUID are non-nullable, unlike BillingAccountGUID and
		/// FundedAccountAssocGUID below, so a new instance holds default values in them until they
		/// are set.
		/// </summary>
		[Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
		public Guid GUID { get; set; }

		[Unique.Lib.NPoco.Column(SchemaDef.FdBillingRunGUID)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBillingRunGUID)]
		public Guid BillingRunGUID { get; set; }

		[Unique.Lib.NPoco.Column(SchemaDef.FdVendorName)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdVendorName)]
		public string VendorName { get; set; }

		[Unique.Lib.NPoco.Column(SchemaDef.FdInvoiceNumber)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdInvoiceNumber)]
		public string InvoiceNumber { get; set; }

		[Unique.Lib.NPoco.Column(SchemaDef.FdExchangeRateType)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdExchangeRateType)]
		public string ExchangeRateType { get; set; }

		[Unique.Lib.NPoco.Column(SchemaDef.FdBillingCurrency)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBillingCurrency)]
		public string BillingCurrency { get; set; }

		/// <summary>
		/// The exchange rate and the charge amounts are nullable decimals, so a row may leave them
		/// empty rather than zero.
		/// </summary>
		[Unique.Lib.NPoco.Column(SchemaDef.FdExchangeRate)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdExchangeRate)]
		public decimal? ExchangeRate { get; set; }

		[Unique.Lib.NPoco.Column(SchemaDef.FdAccountNumber)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdAccountNumber)]
		public string AccountNumber { get; set; }

		/// <summary>
		/// These two references are nullable, so a row may carry neither, one or both of them.
		/// </summary>
		[Unique.Lib.NPoco.Column(SchemaDef.FdBillingAccountGUID)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBillingAccountGUID)]
		public Guid? BillingAccountGUID { get; set; }

		[Unique.Lib.NPoco.Column(SchemaDef.FdFundedAccountAssocGUID)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdFundedAccountAssocGUID)]
		public Guid? FundedAccountAssocGUID { get; set; }

		[Unique.Lib.NPoco.Column(SchemaDef.FdPendingAccountCharges)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPendingAccountCharges)]
		public decimal? PendingAccountCharges { get; set; }

		[Unique.Lib.NPoco.Column(SchemaDef.FdPendingAccountForeignCurrencyCharges)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPendingAccountForeignCurrencyCharges)]
		public decimal? PendingAccountForeignCurrencyCharges { get; set; }

		[Unique.Lib.NPoco.Column(SchemaDef.FdFundsCenter)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdFundsCenter)]
		public string FundsCenter { get; set; }

		[Unique.Lib.NPoco.Column(SchemaDef.FdFund)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdFund)]
		public string Fund { get; set; }

		[Unique.Lib.NPoco.Column(SchemaDef.FdFunctionalArea)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdFunctionalArea)]
		public string FunctionalArea { get; set; }

		[Unique.Lib.NPoco.Column(SchemaDef.FdFundedProgram)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdFundedProgram)]
		public string FundedProgram { get; set; }

		[Unique.Lib.NPoco.Column(SchemaDef.FdAdditionalFundInformation)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdAdditionalFundInformation)]
		public string AdditionalFundInformation { get; set; }

		/// <summary>
		/// AvailableAllotment is the one non-nullable amount, so a new instance reads 0 here until
		/// a value is read or set.
		/// </summary>
		[Unique.Lib.NPoco.Column(SchemaDef.FdAvailableAllotment)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdAvailableAllotment)]
		public decimal AvailableAllotment { get; set; }

		[Unique.Lib.NPoco.Column(SchemaDef.FdPendingFundedProgramCharges)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPendingFundedProgramCharges)]
		public decimal? PendingFundedProgramCharges { get; set; }

		[Unique.Lib.NPoco.Column(SchemaDef.FdRemainingBalance)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdRemainingBalance)]
		public decimal? RemainingBalance { get; set; }

		/// <summary>
		/// Makes a shallow copy through MemberwiseClone. Every property is a value type, a nullable
		/// value type or an immutable string, so edits to the copy stay in the copy.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}

	}
}
