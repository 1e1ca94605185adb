/*
 * Describes one row of the FundedProgramDynamicBillingFB60 database view as plain auto-properties
 * plus a shallow Copy method, with no computation of its own. Each property carries matching
 * Column attributes for the Unique.Lib.NPoco mapper and for the Unique.Utilities.DTO.Reflection
 * helpers. ExplicitColumns limits mapping to properties that have such an attribute. The Query
 * class in the same namespace uses this type as its row type.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.FundedProgramDynamicBillingFB60 {
 

	/// <summary>
	/// The view name is given to both TableOrViewAttribute and TableName and must be the same in
	/// both. Unlike the equipment-service view DTO, this class does not implement
	/// IBillableItemAssignedBase.
	/// </summary>
	[Serializable]
	[TableOrViewAttribute("FundedProgramDynamicBillingFB60")]
  	[TableName("FundedProgramDynamicBillingFB60")]
	[ExplicitColumns]
  	public class DTOBasic: IDTOBase, GUIDField {

  		#region Fields

	   	  #region -- GUID -- 
		  [Unique.Lib.NPoco.Column("GUID")]
		  [Unique.Utilities.DTO.Reflection.Column("GUID")]
		  public Guid GUID { get; set; }

   		  #endregion
	   	  #region -- BillingRunGUID -- 
		  /// <summary>
		  /// BillingRunGUID is non-nullable, so an instance that was not filled from the view holds
		  /// Guid.Empty.
		  /// </summary>
		  [Unique.Lib.NPoco.Column("BillingRunGUID")]
		  [Unique.Utilities.DTO.Reflection.Column("BillingRunGUID")]
		  public Guid BillingRunGUID { get; set; }

   		  #endregion
	   	  #region -- VendorName -- 
		  [Unique.Lib.NPoco.Column("Vendor_Name")]
		  [Unique.Utilities.DTO.Reflection.Column("Vendor_Name")]
		  public String VendorName { get; set; }

   		  #endregion
	   	  #region -- InvoiceNumber -- 
		  [Unique.Lib.NPoco.Column("Invoice_Number")]
		  [Unique.Utilities.DTO.Reflection.Column("Invoice_Number")]
		  public String InvoiceNumber { get; set; }

   		  #endregion
	   	  #region -- ExchangeRateType -- 
		  /// <summary>
		  /// The rate type and the currency are free-form strings, and this class does no code or
		  /// length check on them.
		  /// </summary>
		  [Unique.Lib.NPoco.Column("Exchange_Rate_Type")]
		  [Unique.Utilities.DTO.Reflection.Column("Exchange_Rate_Type")]
		  public String ExchangeRateType { get; set; }

   		  #endregion
	   	  #region -- BillingCurrency -- 
		  [Unique.Lib.NPoco.Column("Billing_Currency")]
		  [Unique.Utilities.DTO.Reflection.Column("Billing_Currency")]
		  public String BillingCurrency { get; set; }

   		  #endregion
	   	  #region -- ExchangeRate -- 
		  /// <summary>
		  /// ExchangeRate is nullable, so a row without a rate yields null rather than 0. A caller
		  /// multiplying by it gets null; for example, 100m * null is null.
		  /// </summary>
		  [Unique.Lib.NPoco.Column("Exchange_Rate")]
		  [Unique.Utilities.DTO.Reflection.Column("Exchange_Rate")]
		  public Decimal? ExchangeRate { get; set; }

   		  #endregion
	   	  #region -- AccountNumber -- 
		  [Unique.Lib.NPoco.Column("Account_Number")]
		  [Unique.Utilities.DTO.Reflection.Column("Account_Number")]
		  public String AccountNumber { get; set; }

   		  #endregion
	   	  #region -- BillingAccountGUID -- 
		  [Unique.Lib.NPoco.Column("BillingAccountGUID")]
		  [Unique.Utilities.DTO.Reflection.Column("BillingAccountGUID")]
		  public Guid? BillingAccountGUID { get; set; }

   		  #endregion
	   	  #region -- FundedAccountAssocGUID -- 
		  [Unique.Lib.NPoco.Column("FundedAccountAssocGUID")]
		  [Unique.Utilities.DTO.Reflection.Column("FundedAccountAssocGUID")]
		  public Guid? FundedAccountAssocGUID { get; set; }

   		  #endregion
	   	  #region -- PendingAccountCharges -- 
		  /// <summary>
		  /// Pending account charges come in two nullable columns, one plain and one in foreign
		  /// currency, and this class does not convert between them.
		  /// </summary>
		  [Unique.Lib.NPoco.Column("Pending_Account_Charges")]
		  [Unique.Utilities.DTO.Reflection.Column("Pending_Account_Charges")]
		  public Decimal? PendingAccountCharges { get; set; }

   		  #endregion
	   	  #region -- PendingAccountForeignCurrencyCharges -- 
		  [Unique.Lib.NPoco.Column("Pending_Account_Foreign_Currency_Charges")]
		  [Unique.Utilities.DTO.Reflection.Column("Pending_Account_Foreign_Currency_Charges")]
		  public Decimal? PendingAccountForeignCurrencyCharges { get; set; }

   		  #endregion
	   	  #region -- FundsCenter -- 
		  [Unique.Lib.NPoco.Column("Funds_Center")]
		  [Unique.Utilities.DTO.Reflection.Column("Funds_Center")]
		  public String FundsCenter { get; set; }

   		  #endregion
	   	  #region -- Fund -- 
		  [Unique.Lib.NPoco.Column("Fund")]
		  [Unique.Utilities.DTO.Reflection.Column("Fund")]
		  public String Fund { get; set; }

   		  #endregion
	   	  #region -- FunctionalArea -- 
		  [Unique.Lib.NPoco.Column("Functional_Area")]
		  [Unique.Utilities.DTO.Reflection.Column("Functional_Area")]
		  public String FunctionalArea { get; set; }

   		  #endregion
	   	  #region -- FundedProgram -- 
		  [Unique.Lib.NPoco.Column("Funded_Program")]
		  [Unique.Utilities.DTO.Reflection.Column("Funded_Program")]
		  public String FundedProgram { get; set; }

   		  #endregion
	   	  #region -- AdditionalFundInformation -- 
		  [Unique.Lib.NPoco.Column("Additional_Fund_Information")]
		  [Unique.Utilities.DTO.Reflection.Column("Additional_Fund_Information")]
		  public String AdditionalFundInformation { get; set; }

   		  #endregion
	   	  #region -- AvailableAllotment -- 
		  /// <summary>
		  /// AvailableAllotment is the only non-nullable decimal here and reads 0 when unset.
		  /// PendingFundedProgramCharges and RemainingBalance are nullable.
		  /// </summary>
		  [Unique.Lib.NPoco.Column("Available_Allotment")]
		  [Unique.Utilities.DTO.Reflection.Column("Available_Allotment")]
		  public Decimal AvailableAllotment { get; set; }

   		  #endregion
	   	  #region -- PendingFundedProgramCharges -- 
		  [Unique.Lib.NPoco.Column("Pending_Funded_Program_Charges")]
		  [Unique.Utilities.DTO.Reflection.Column("Pending_Funded_Program_Charges")]
		  public Decimal? PendingFundedProgramCharges { get; set; }

   		  #endregion
	   	  #region -- RemainingBalance -- 
		  /// <summary>
		  /// RemainingBalance is taken from the view as is. Nothing here recomputes it from
		  /// AvailableAllotment and the pending charges, so changing either of those in memory does
		  /// not update it.
		  /// </summary>
		  [Unique.Lib.NPoco.Column("Remaining_Balance")]
		  [Unique.Utilities.DTO.Reflection.Column("Remaining_Balance")]
		  public Decimal? RemainingBalance { get; set; }

   		  #endregion
  		#endregion

		/// <summary>
		///  Copy all fields from an current instance to a new instance.
		/// </summary>
		/// <remarks>This is a shallow copy.</remarks>
		public DTOBasic Copy () {
			// Every property is a value type, a nullable value type or an immutable String. The
			// shallow clone therefore shares nothing mutable, and the copy can be edited without
			// touching its source.
			return (DTOBasic) MemberwiseClone ();
		}
	}
}
