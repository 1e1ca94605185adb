using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.FundedProgramDynamicBillingFB60 {
 

	/// <summary>
	/// Maps rows of the FundedProgramDynamicBillingFB60 view. With ExplicitColumns, NPoco binds
	/// only members marked [Column], so a property added without that attribute is neither read nor
	/// written.
	/// </summary>
	[Serializable]
	[TableOrViewAttribute("FundedProgramDynamicBillingFB60")]
  	[TableName("FundedProgramDynamicBillingFB60")]
	[ExplicitColumns]
  	public class DTOBasic: IDTOBase, GUIDField {

  		#region Fields

	   	  #region -- GUID -- 
		  [Column("GUID")]
		  [ColumnAttribute("GUID")]
		  public Guid GUID { get; set; }

   		  #endregion
	   	  #region -- BillingRunGUID -- 
		  [Column("BillingRunGUID")]
		  [ColumnAttribute("BillingRunGUID")]
		  public Guid BillingRunGUID { get; set; }

   		  #endregion
	   	  #region -- VendorName -- 
		  /// <summary>
		  /// Column names here use underscores and property names do not. The string in each pair
		  /// of attributes must match the view column, not the property name.
		  /// </summary>
		  [Column("Vendor_Name")]
		  [ColumnAttribute("Vendor_Name")]
		  public String VendorName { get; set; }

   		  #endregion
	   	  #region -- InvoiceNumber -- 
		  [Column("Invoice_Number")]
		  [ColumnAttribute("Invoice_Number")]
		  public String InvoiceNumber { get; set; }

   		  #endregion
	   	  #region -- ExchangeRateType -- 
		  [Column("Exchange_Rate_Type")]
		  [ColumnAttribute("Exchange_Rate_Type")]
		  public String ExchangeRateType { get; set; }

   		  #endregion
	   	  #region -- BillingCurrency -- 
		  [Column("Billing_Currency")]
		  [ColumnAttribute("Billing_Currency")]
		  public String BillingCurrency { get; set; }

   		  #endregion
	   	  #region -- ExchangeRate -- 
		  /// <summary>
		  /// ExchangeRate and most amounts are nullable, so a NULL in the view reaches callers as
		  /// null rather than zero.
		  /// </summary>
		  [Column("Exchange_Rate")]
		  [ColumnAttribute("Exchange_Rate")]
		  public Decimal? ExchangeRate { get; set; }

   		  #endregion
	   	  #region -- AccountNumber -- 
		  [Column("Account_Number")]
		  [ColumnAttribute("Account_Number")]
		  public String AccountNumber { get; set; }

   		  #endregion
	   	  #region -- BillingAccountGUID -- 
		  [Column("BillingAccountGUID")]
		  [ColumnAttribute("BillingAccountGUID")]
		  public Guid? BillingAccountGUID { get; set; }

   		  #endregion
	   	  #region -- FundedAccountAssocGUID -- 
		  [Column("FundedAccountAssocGUID")]
		  [ColumnAttribute("FundedAccountAssocGUID")]
		  public Guid? FundedAccountAssocGUID { get; set; }

   		  #endregion
	   	  #region -- PendingAccountCharges -- 
		  [Column("Pending_Account_Charges")]
		  [ColumnAttribute("Pending_Account_Charges")]
		  public Decimal? PendingAccountCharges { get; set; }

   		  #endregion
	   	  #region -- PendingAccountForeignCurrencyCharges -- 
		  [Column("Pending_Account_Foreign_Currency_Charges")]
		  [ColumnAttribute("Pending_Account_Foreign_Currency_Charges")]
		  public Decimal? PendingAccountForeignCurrencyCharges { get; set; }

   		  #endregion
	   	  #region -- FundsCenter -- 
		  [Column("Funds_Center")]
		  [ColumnAttribute("Funds_Center")]
		  public String FundsCenter { get; set; }

   		  #endregion
	   	  #region -- Fund -- 
		  [Column("Fund")]
		  [ColumnAttribute("Fund")]
		  public String Fund { get; set; }

   		  #endregion
	   	  #region -- FunctionalArea -- 
		  [Column("Functional_Area")]
		  [ColumnAttribute("Functional_Area")]
		  public String FunctionalArea { get; set; }

   		  #endregion
	   	  #region -- FundedProgram -- 
		  [Column("Funded_Program")]
		  [ColumnAttribute("Funded_Program")]
		  public String FundedProgram { get; set; }

   		  #endregion
	   	  #region -- AdditionalFundInformation -- 
		  [Column("Additional_Fund_Information")]
		  [ColumnAttribute("Additional_Fund_Information")]
		  public String AdditionalFundInformation { get; set; }

   		  #endregion
	   	  #region -- AvailableAllotment -- 
		  /// <summary>
		  /// AvailableAllotment is the only non-nullable amount in this type. If either this column
		  /// in the view or this type changes, they have to stay in agreement.
		  /// </summary>
		  [Column("Available_Allotment")]
		  [ColumnAttribute("Available_Allotment")]
		  public Decimal AvailableAllotment { get; set; }

   		  #endregion
	   	  #region -- PendingFundedProgramCharges -- 
		  [Column("Pending_Funded_Program_Charges")]
		  [ColumnAttribute("Pending_Funded_Program_Charges")]
		  public Decimal? PendingFundedProgramCharges { get; set; }

   		  #endregion
	   	  #region -- RemainingBalance -- 
		  [Column("Remaining_Balance")]
		  [ColumnAttribute("Remaining_Balance")]
		  public Decimal? RemainingBalance { get; set; }

   		  #endregion
  		#endregion

		/// <summary>
		///  Copy all fields from an current instance to a new instance.
		/// </summary>
		/// <remarks>This is a shallow copy.</remarks>
		public DTOBasic Copy () {
			// Every property is a value type or a string, so this shallow copy shares no mutable
			// state with the original. A reference-typed property added later would be shared by
			// both instances.
			return (DTOBasic) MemberwiseClone ();
		}
	}
}
