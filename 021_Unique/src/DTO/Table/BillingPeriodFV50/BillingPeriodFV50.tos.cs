/*
 * Supplies the table name BillingPeriodFV50 and its column names as strings, so query code can
 * build SQL without hand-typing identifiers. SchemaName gives each column through an instance
 * method that can prefix the table name for joins. SchemaDef holds the same names as compile-time
 * constants for use in attributes, switch cases and other constant contexts. The two classes keep
 * separate copies of every literal, so renaming or adding a column means editing both. Neither
 * class holds any state, so the methods and constants can be used in any order.
 */
using Unique.Utilities;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

using Unique.CAIRS.Common.Schema.Interfaces;	// schema

namespace Unique.DTO.Table.BillingPeriodFV50
{
	/// <summary>
	/// Implements ITableDynamicBillingReport with one method per column, so code that takes the
	/// interface can ask for column names without knowing which billing table it has. Every method
	/// builds its result the same way, and none of them quotes or brackets the name.
	/// </summary>
	public class SchemaName : ITableDynamicBillingReport
	{
		/// <summary>
		/// Returns the bare table name, the same text that every method below uses as its prefix.
		/// </summary>
		public string TableOrViewName() 
		{ 
			return( "BillingPeriodFV50" );	
		}

		/// <summary>
		/// With the default of false the bare column name comes back, so FnGUID() gives "GUID".
		/// Passing true gives the qualified form, so FnGUID(true) gives "BillingPeriodFV50.GUID",
		/// which is needed when a joined table has a column with the same name.
		/// </summary>
		public string FnGUID( bool includeTableName = false ) 
		{
            string columnName = "GUID" ;
			if( includeTableName == true ) 
                columnName = "BillingPeriodFV50" + "." + columnName ;

			return( columnName ) ; 
		}

		/// <summary>
		/// Foreign key columns such as this one keep their CamelCase database names with no
		/// underscores. That differs from the descriptive columns further down.
		/// </summary>
		public string FnBillingRunGUID( bool includeTableName = false ) 
		{
            string columnName = "BillingRunGUID" ;
			if( includeTableName == true ) 
                columnName = "BillingPeriodFV50" + "." + columnName ;

			return( columnName ) ; 
		}

		public string FnCopied( bool includeTableName = false ) 
		{
            string columnName = "Copied" ;
			if( includeTableName == true ) 
                columnName = "BillingPeriodFV50" + "." + columnName ;

			return( columnName ) ; 
		}

		public string FnVendorName( bool includeTableName = false ) 
		{
            // The method name drops the underscore but the returned column keeps it:
            // FnVendorName(true) returns "BillingPeriodFV50.Vendor_Name". Callers must use the
            // returned string and not the method name when writing SQL.
            string columnName = "Vendor_Name" ;
			if( includeTableName == true ) 
                columnName = "BillingPeriodFV50" + "." + columnName ;

			return( columnName ) ; 
		}

		public string FnInvoiceNumber( bool includeTableName = false ) 
		{
            string columnName = "Invoice_Number" ;
			if( includeTableName == true ) 
                columnName = "BillingPeriodFV50" + "." + columnName ;

			return( columnName ) ; 
		}

		public string FnExchangeRateType( bool includeTableName = false ) 
		{
            string columnName = "Exchange_Rate_Type" ;
			if( includeTableName == true ) 
                columnName = "BillingPeriodFV50" + "." + columnName ;

			return( columnName ) ; 
		}

		public string FnBillingCurrency( bool includeTableName = false ) 
		{
            string columnName = "Billing_Currency" ;
			if( includeTableName == true ) 
                columnName = "BillingPeriodFV50" + "." + columnName ;

			return( columnName ) ; 
		}

		public string FnAccountNumber( bool includeTableName = false ) 
		{
            string columnName = "Account_Number" ;
			if( includeTableName == true ) 
                columnName = "BillingPeriodFV50" + "." + columnName ;

			return( columnName ) ; 
		}

		public string FnPendingAccountCharges( bool includeTableName = false ) 
		{
            string columnName = "Pending_Account_Charges" ;
			if( includeTableName == true ) 
                columnName = "BillingPeriodFV50" + "." + columnName ;

			return( columnName ) ; 
		}

		/// <summary>
		/// This is the longest column name here, and it is returned exactly as written. Any length
		/// limit in the database or reporting layer applies to this full string, and longer still
		/// once the table prefix is added.
		/// </summary>
		public string FnPendingAccountForeignCurrencyCharges( bool includeTableName = false ) 
		{
            string columnName = "Pending_Account_Foreign_Currency_Charges" ;
			if( includeTableName == true ) 
                columnName = "BillingPeriodFV50" + "." + columnName ;

			return( columnName ) ; 
		}

		public string FnFundsCenter( bool includeTableName = false ) 
		{
            string columnName = "Funds_Center" ;
			if( includeTableName == true ) 
                columnName = "BillingPeriodFV50" + "." + columnName ;

			return( columnName ) ; 
		}

		public string FnFund( bool includeTableName = false ) 
		{
            string columnName = "Fund" ;
			if( includeTableName == true ) 
                columnName = "BillingPeriodFV50" + "." + columnName ;

			return( columnName ) ; 
		}

		public string FnFunctionalArea( bool includeTableName = false ) 
		{
            string columnName = "Functional_Area" ;
			if( includeTableName == true ) 
                columnName = "BillingPeriodFV50" + "." + columnName ;

			return( columnName ) ; 
		}

		public string FnFundedProgram( bool includeTableName = false ) 
		{
            string columnName = "Funded_Program" ;
			if( includeTableName == true ) 
                columnName = "BillingPeriodFV50" + "." + columnName ;

			return( columnName ) ; 
		}

		public string FnAdditionalFundInformation( bool includeTableName = false ) 
		{
            string columnName = "Additional_Fund_Information" ;
			if( includeTableName == true ) 
                columnName = "BillingPeriodFV50" + "." + columnName ;

			return( columnName ) ; 
		}

		public string FnAvailableAllotment( bool includeTableName = false ) 
		{
            string columnName = "Available_Allotment" ;
			if( includeTableName == true ) 
                columnName = "BillingPeriodFV50" + "." + columnName ;

			return( columnName ) ; 
		}

		public string FnPendingFundedProgramCharges( bool includeTableName = false ) 
		{
            string columnName = "Pending_Funded_Program_Charges" ;
			if( includeTableName == true ) 
                columnName = "BillingPeriodFV50" + "." + columnName ;

			return( columnName ) ; 
		}

		public string FnRemainingBalance( bool includeTableName = false ) 
		{
            string columnName = "Remaining_Balance" ;
			if( includeTableName == true ) 
                columnName = "BillingPeriodFV50" + "." + columnName ;

			return( columnName ) ; 
		}

		public string FnFundedProgramGUID( bool includeTableName = false ) 
		{
            string columnName = "FundedProgramGUID" ;
			if( includeTableName == true ) 
                columnName = "BillingPeriodFV50" + "." + columnName ;

			return( columnName ) ; 
		}

		public string FnBillingAccountGUID( bool includeTableName = false ) 
		{
            string columnName = "BillingAccountGUID" ;
			if( includeTableName == true ) 
                columnName = "BillingPeriodFV50" + "." + columnName ;

			return( columnName ) ; 
		}

		public string FnFundedAccountAssocGUID( bool includeTableName = false ) 
		{
            string columnName = "FundedAccountAssocGUID" ;
			if( includeTableName == true ) 
                columnName = "BillingPeriodFV50" + "." + columnName ;

			return( columnName ) ; 
		}
	}

	// ----	
	public class SchemaDef	// FieldNames and Values
	{
		/// <summary>
		/// Constants are inlined into any assembly that reads them, so changing one of these values
		/// requires recompiling that calling code as well.
		/// </summary>
		public const string TableOrViewName = "BillingPeriodFV50" ;

		/// <summary>
		/// Each Fd constant must match the string in the SchemaName method of the same column.
		/// Otherwise code using the constant and code using the method would refer to different
		/// columns.
		/// </summary>
		public const string FdGUID = "GUID" ;
		public const string FdBillingRunGUID = "BillingRunGUID" ;
		public const string FdCopied = "Copied" ;
		public const string FdVendorName = "Vendor_Name" ;
		public const string FdInvoiceNumber = "Invoice_Number" ;
		public const string FdExchangeRateType = "Exchange_Rate_Type" ;
		public const string FdBillingCurrency = "Billing_Currency" ;
		public const string FdAccountNumber = "Account_Number" ;
		public const string FdPendingAccountCharges = "Pending_Account_Charges" ;
		public const string FdPendingAccountForeignCurrencyCharges = "Pending_Account_Foreign_Currency_Charges" ;
		public const string FdFundsCenter = "Funds_Center" ;
		public const string FdFund = "Fund" ;
		public const string FdFunctionalArea = "Functional_Area" ;
		public const string FdFundedProgram = "Funded_Program" ;
		public const string FdAdditionalFundInformation = "Additional_Fund_Information" ;
		public const string FdAvailableAllotment = "Available_Allotment" ;
		public const string FdPendingFundedProgramCharges = "Pending_Funded_Program_Charges" ;
		public const string FdRemainingBalance = "Remaining_Balance" ;
		public const string FdFundedProgramGUID = "FundedProgramGUID" ;
		public const string FdBillingAccountGUID = "BillingAccountGUID" ;
		public const string FdFundedAccountAssocGUID = "FundedAccountAssocGUID" ;
	}
}
