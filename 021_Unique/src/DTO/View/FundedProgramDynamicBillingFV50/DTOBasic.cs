using System;
using System.ComponentModel.DataAnnotations;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities.DTO;
using Unique.DTO.Interfaces;
using Unique.Utilities.DTO.Compare;
using Unique.Utilities.DTO.Comparison;
using Unique.Utilities.DTO.NPoco;
using Unique.CoreBase.Root.DAOCore.DAOController;

namespace Unique.DTO.View.FundedProgramDynamicBillingFV50
{
	/// <summary>
	/// Maps rows of the FundedProgramDynamicBillingFV50 view. Only attributed properties are
	/// mapped, and every column name comes from SchemaDef.
	/// </summary>
	[Serializable]
	[Unique.Utilities.DTO.Reflection.TableOrView("FundedProgramDynamicBillingFV50")]
	[TableName("FundedProgramDynamicBillingFV50")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		[Column(SchemaDef.FdGUID)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
		public Guid GUID { get; set; }

		/// <summary>
		/// BillingRunGUID is non-nullable, unlike the other GUID columns apart from GUID itself.
		/// </summary>
		[Column(SchemaDef.FdBillingRunGUID)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBillingRunGUID)]
		public Guid BillingRunGUID { get; set; }

		[Column(SchemaDef.FdVendorName)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdVendorName)]
		public string VendorName { get; set; }

		[Column(SchemaDef.FdInvoiceNumber)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdInvoiceNumber)]
		public string InvoiceNumber { get; set; }

		[Column(SchemaDef.FdExchangeRateType)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdExchangeRateType)]
		public string ExchangeRateType { get; set; }

		[Column(SchemaDef.FdBillingCurrency)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBillingCurrency)]
		public string BillingCurrency { get; set; }

		/// <summary>
		/// ExchangeRate is nullable, so code reading it has to handle rows with no rate.
		/// </summary>
		[Column(SchemaDef.FdExchangeRate)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdExchangeRate)]
		public decimal? ExchangeRate { get; set; }

		[Column(SchemaDef.FdAccountNumber)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdAccountNumber)]
		public string AccountNumber { get; set; }

		[Column(SchemaDef.FdBillingAccountGUID)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBillingAccountGUID)]
		public Guid? BillingAccountGUID { get; set; }

		[Column(SchemaDef.FdFundedAccountAssocGUID)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdFundedAccountAssocGUID)]
		public Guid? FundedAccountAssocGUID { get; set; }

		[Column(SchemaDef.FdPendingAccountCharges)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPendingAccountCharges)]
		public decimal? PendingAccountCharges { get; set; }

		/// <summary>
		/// This value is kept separate from PendingAccountCharges. The view supplies both and
		/// nothing here relates them.
		/// </summary>
		[Column(SchemaDef.FdPendingAccountForeignCurrencyCharges)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPendingAccountForeignCurrencyCharges)]
		public decimal? PendingAccountForeignCurrencyCharges { get; set; }

		[Column(SchemaDef.FdFundsCenter)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdFundsCenter)]
		public string FundsCenter { get; set; }

		[Column(SchemaDef.FdFund)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdFund)]
		public string Fund { get; set; }

		[Column(SchemaDef.FdFunctionalArea)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdFunctionalArea)]
		public string FunctionalArea { get; set; }

		[Column(SchemaDef.FdFundedProgram)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdFundedProgram)]
		public string FundedProgram { get; set; }

		[Column(SchemaDef.FdAdditionalFundInformation)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdAdditionalFundInformation)]
		public string AdditionalFundInformation { get; set; }

		/// <summary>
		/// AvailableAllotment is the only non-nullable decimal in this record.
		/// </summary>
		[Column(SchemaDef.FdAvailableAllotment)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdAvailableAllotment)]
		public decimal AvailableAllotment { get; set; }

		[Column(SchemaDef.FdPendingFundedProgramCharges)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPendingFundedProgramCharges)]
		public decimal? PendingFundedProgramCharges { get; set; }

		[Column(SchemaDef.FdRemainingBalance)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdRemainingBalance)]
		public decimal? RemainingBalance { get; set; }

		/// <summary>
		/// Shallow copy. Every property is a value type, a nullable value type or a string.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}

	}
}
