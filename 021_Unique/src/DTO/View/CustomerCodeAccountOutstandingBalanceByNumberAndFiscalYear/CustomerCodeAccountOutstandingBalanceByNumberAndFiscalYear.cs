/*
 * Maps the CustomerCodeAccountOutstandingBalanceByNumberAndFiscalYear view, whose thirteen columns
 * combine fiscal-year cost figures with an item number or name and that number's own start and end
 * dates. SchemaDef lists the column names as constants. SchemaName returns them from methods that
 * can prefix the view name. DTOBasic is the row type, with attributes tying each property to its
 * column. Query binds the shared generic query base to that row. Each column name appears as a
 * separate literal in the constant, in the method and in both attributes, so a rename must be
 * applied in every one of those places to stay consistent.
 */
using System;
using System.ComponentModel.DataAnnotations;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.CustomerCodeAccountOutstandingBalanceByNumberAndFiscalYear
{
    /// <summary>
    /// The Fd constants follow the same order as the DTOBasic properties. Number dates come before
    /// account dates, and the item columns sit between cost and the account numbers.
    /// </summary>
    public class SchemaDef
    {
        public  const  string  TableOrViewName = "CustomerCodeAccountOutstandingBalanceByNumberAndFiscalYear" ;

        public  const  string  FdGUID = "GUID" ;
        public  const  string  FdFiscalYearName = "Fiscal_Year_Name" ;
        public  const  string  FdBilledCustomerCode = "Billed_Customer_Code" ;
        public  const  string  FdExpectedCustomerCode = "Expected_Customer_Code" ;
        public  const  string  FdCustomerCodeGUID = "CustomerCodeGUID" ;
        public  const  string  FdCost = "Cost" ;
        /// <summary>
        /// The lowercase "or" is part of the column name and must be kept exactly, both here and in
        /// the matching method and attributes.
        /// </summary>
        public  const  string  FdItemNumberorName = "Item_Number_or_Name" ;
        public  const  string  FdNumberStartDate = "Number_Start_Date" ;
        public  const  string  FdNumberEndDate = "Number_End_Date" ;
        public  const  string  FdBilledAccountNumber = "Billed_Account_Number" ;
        public  const  string  FdExpectedAccountNumber = "Expected_Account_Number" ;
        public  const  string  FdAccountStartDate = "Account_Start_Date" ;
        public  const  string  FdAccountEndDate = "Account_End_Date" ;
    }

    /// <summary>
    /// Each call returns a fresh string built from literals, and the instance holds no fields, so
    /// any instance gives the same results.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName() { return "CustomerCodeAccountOutstandingBalanceByNumberAndFiscalYear"; }

		#region ===  FIELD NAME ===
		public string FnGUID(bool includeTableName = false)
		{var retVal = "GUID"; if (includeTableName) { retVal = "CustomerCodeAccountOutstandingBalanceByNumberAndFiscalYear." + retVal; } return retVal;}
		public string FnFiscalYearName(bool includeTableName = false)
		{var retVal = "Fiscal_Year_Name"; if (includeTableName) { retVal = "CustomerCodeAccountOutstandingBalanceByNumberAndFiscalYear." + retVal; } return retVal;}
		public string FnBilledCustomerCode(bool includeTableName = false)
		{var retVal = "Billed_Customer_Code"; if (includeTableName) { retVal = "CustomerCodeAccountOutstandingBalanceByNumberAndFiscalYear." + retVal; } return retVal;}
		public string FnExpectedCustomerCode(bool includeTableName = false)
		{var retVal = "Expected_Customer_Code"; if (includeTableName) { retVal = "CustomerCodeAccountOutstandingBalanceByNumberAndFiscalYear." + retVal; } return retVal;}
		public string FnCustomerCodeGUID(bool includeTableName = false)
		{var retVal = "CustomerCodeGUID"; if (includeTableName) { retVal = "CustomerCodeAccountOutstandingBalanceByNumberAndFiscalYear." + retVal; } return retVal;}
		public string FnCost(bool includeTableName = false)
		{var retVal = "Cost"; if (includeTableName) { retVal = "CustomerCodeAccountOutstandingBalanceByNumberAndFiscalYear." + retVal; } return retVal;}
		/// <summary>
		/// For example, FnItemNumberorName() returns "Item_Number_or_Name", and
		/// FnItemNumberorName(true) returns
		/// "CustomerCodeAccountOutstandingBalanceByNumberAndFiscalYear.Item_Number_or_Name". The
		/// prefixed form keeps the column distinct when a join brings in another column with the
		/// same name.
		/// </summary>
		public string FnItemNumberorName(bool includeTableName = false)
		{var retVal = "Item_Number_or_Name"; if (includeTableName) { retVal = "CustomerCodeAccountOutstandingBalanceByNumberAndFiscalYear." + retVal; } return retVal;}
		public string FnNumberStartDate(bool includeTableName = false)
		{var retVal = "Number_Start_Date"; if (includeTableName) { retVal = "CustomerCodeAccountOutstandingBalanceByNumberAndFiscalYear." + retVal; } return retVal;}
		public string FnNumberEndDate(bool includeTableName = false)
		{var retVal = "Number_End_Date"; if (includeTableName) { retVal = "CustomerCodeAccountOutstandingBalanceByNumberAndFiscalYear." + retVal; } return retVal;}
		public string FnBilledAccountNumber(bool includeTableName = false)
		{var retVal = "Billed_Account_Number"; if (includeTableName) { retVal = "CustomerCodeAccountOutstandingBalanceByNumberAndFiscalYear." + retVal; } return retVal;}
		public string FnExpectedAccountNumber(bool includeTableName = false)
		{var retVal = "Expected_Account_Number"; if (includeTableName) { retVal = "CustomerCodeAccountOutstandingBalanceByNumberAndFiscalYear." + retVal; } return retVal;}
		public string FnAccountStartDate(bool includeTableName = false)
		{var retVal = "Account_Start_Date"; if (includeTableName) { retVal = "CustomerCodeAccountOutstandingBalanceByNumberAndFiscalYear." + retVal; } return retVal;}
		public string FnAccountEndDate(bool includeTableName = false)
		{var retVal = "Account_End_Date"; if (includeTableName) { retVal = "CustomerCodeAccountOutstandingBalanceByNumberAndFiscalYear." + retVal; } return retVal;}
		#endregion
    }

    /// <summary>
    /// Both attribute sets must name the same columns: the reflection-namespace Column attribute
    /// serves the project's own helpers, and the NPoco one serves the data mapper. ExplicitColumns,
    /// as in NPoco, limits mapping to attributed properties.
    /// </summary>
    [Serializable]
    [TableOrView("CustomerCodeAccountOutstandingBalanceByNumberAndFiscalYear")]
    [TableName("CustomerCodeAccountOutstandingBalanceByNumberAndFiscalYear")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {   
		#region === PROPS ===
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
		
        public Guid GUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Fiscal_Year_Name")]
        [Unique.Lib.NPoco.Column("Fiscal_Year_Name")]
		
        public String FiscalYearName { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Billed_Customer_Code")]
        [Unique.Lib.NPoco.Column("Billed_Customer_Code")]
		
        public String BilledCustomerCode { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Expected_Customer_Code")]
        [Unique.Lib.NPoco.Column("Expected_Customer_Code")]
		
        public String ExpectedCustomerCode { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("CustomerCodeGUID")]
        [Unique.Lib.NPoco.Column("CustomerCodeGUID")]
		
        public Guid? CustomerCodeGUID { get; set; }
		/// <summary>
		/// Cost is a nullable decimal, so a missing cost is null rather than zero.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Cost")]
        [Unique.Lib.NPoco.Column("Cost")]
		
        public Decimal? Cost { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Item_Number_or_Name")]
        [Unique.Lib.NPoco.Column("Item_Number_or_Name")]
		
        public String ItemNumberorName { get; set; }
		/// <summary>
		/// The number's start and end dates form a date range separate from the account's range
		/// further down. Both pairs are nullable, so either end of a range may be absent.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Number_Start_Date")]
        [Unique.Lib.NPoco.Column("Number_Start_Date")]
		
        public DateTime? NumberStartDate { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Number_End_Date")]
        [Unique.Lib.NPoco.Column("Number_End_Date")]
		
        public DateTime? NumberEndDate { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Billed_Account_Number")]
        [Unique.Lib.NPoco.Column("Billed_Account_Number")]
		
        public String BilledAccountNumber { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Expected_Account_Number")]
        [Unique.Lib.NPoco.Column("Expected_Account_Number")]
		
        public String ExpectedAccountNumber { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Account_Start_Date")]
        [Unique.Lib.NPoco.Column("Account_Start_Date")]
		
        public DateTime? AccountStartDate { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Account_End_Date")]
        [Unique.Lib.NPoco.Column("Account_End_Date")]
		
        public DateTime? AccountEndDate { get; set; }
        #endregion
		
					
        /// <summary>
        /// This is a shallow copy through MemberwiseClone. Since every property is a value type, a
        /// nullable value type or an immutable string, the copy and the original can be changed
        /// independently.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }

    /// <summary>
    /// Declares no members of its own. It exists only to fix CommonQuery's type argument to this
    /// view's row.
    /// </summary>
    public  class Query : CommonQuery<DTOBasic>
	{
	
	}
}
