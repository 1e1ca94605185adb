/*
 * Describes the CustomerCodeAccountOutstandingBalanceByFiscalYear view three ways and binds a
 * query type to it. SchemaDef gives the column names as compile-time constants. SchemaName gives
 * the same names from instance methods that can also qualify them with the view name. DTOBasic is
 * the row object, whose properties are tied to those columns by attributes. Query fixes the shared
 * generic query base to that row type. The same name strings are written out separately in the
 * constants, the methods and the attributes, so renaming a column means changing all three places.
 */
using System;
using System.ComponentModel.DataAnnotations;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.CustomerCodeAccountOutstandingBalanceByFiscalYear
{
    /// <summary>
    /// The eleven Fd constants match the property order in DTOBasic below, so a column can be found
    /// in both by position as well as by name.
    /// </summary>
    public class SchemaDef
    {
        public  const  string  TableOrViewName = "CustomerCodeAccountOutstandingBalanceByFiscalYear" ;

        public  const  string  FdGUID = "GUID" ;
        public  const  string  FdFiscalYearName = "Fiscal_Year_Name" ;
        public  const  string  FdBilledCustomerCode = "Billed_Customer_Code" ;
        public  const  string  FdExpectedCustomerCode = "Expected_Customer_Code" ;
        public  const  string  FdCustomerCodeGUID = "CustomerCodeGUID" ;
        public  const  string  FdCost = "Cost" ;
        public  const  string  FdForeignCurrencyCost = "Foreign_Currency_Cost" ;
        public  const  string  FdBilledAccountNumber = "Billed_Account_Number" ;
        public  const  string  FdExpectedAccountNumber = "Expected_Account_Number" ;
        public  const  string  FdAccountStartDate = "Account_Start_Date" ;
        public  const  string  FdAccountEndDate = "Account_End_Date" ;
    }

    /// <summary>
    /// This class must be instantiated to get a name. Each method builds its string afresh on every
    /// call from literals and keeps no state, so one instance can be shared freely.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName() { return "CustomerCodeAccountOutstandingBalanceByFiscalYear"; }

		#region ===  FIELD NAME ===
		/// <summary>
		/// With includeTableName false, the default, only the bare column name is returned. With
		/// true it is prefixed with the view name and a dot. For example, FnCost() gives "Cost",
		/// while FnCost(true) gives "CustomerCodeAccountOutstandingBalanceByFiscalYear.Cost", which
		/// lets a column be named without ambiguity when another source has a column of the same
		/// name.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{var retVal = "GUID"; if (includeTableName) { retVal = "CustomerCodeAccountOutstandingBalanceByFiscalYear." + retVal; } return retVal;}
		public string FnFiscalYearName(bool includeTableName = false)
		{var retVal = "Fiscal_Year_Name"; if (includeTableName) { retVal = "CustomerCodeAccountOutstandingBalanceByFiscalYear." + retVal; } return retVal;}
		public string FnBilledCustomerCode(bool includeTableName = false)
		{var retVal = "Billed_Customer_Code"; if (includeTableName) { retVal = "CustomerCodeAccountOutstandingBalanceByFiscalYear." + retVal; } return retVal;}
		public string FnExpectedCustomerCode(bool includeTableName = false)
		{var retVal = "Expected_Customer_Code"; if (includeTableName) { retVal = "CustomerCodeAccountOutstandingBalanceByFiscalYear." + retVal; } return retVal;}
		public string FnCustomerCodeGUID(bool includeTableName = false)
		{var retVal = "CustomerCodeGUID"; if (includeTableName) { retVal = "CustomerCodeAccountOutstandingBalanceByFiscalYear." + retVal; } return retVal;}
		public string FnCost(bool includeTableName = false)
		{var retVal = "Cost"; if (includeTableName) { retVal = "CustomerCodeAccountOutstandingBalanceByFiscalYear." + retVal; } return retVal;}
		public string FnForeignCurrencyCost(bool includeTableName = false)
		{var retVal = "Foreign_Currency_Cost"; if (includeTableName) { retVal = "CustomerCodeAccountOutstandingBalanceByFiscalYear." + retVal; } return retVal;}
		public string FnBilledAccountNumber(bool includeTableName = false)
		{var retVal = "Billed_Account_Number"; if (includeTableName) { retVal = "CustomerCodeAccountOutstandingBalanceByFiscalYear." + retVal; } return retVal;}
		public string FnExpectedAccountNumber(bool includeTableName = false)
		{var retVal = "Expected_Account_Number"; if (includeTableName) { retVal = "CustomerCodeAccountOutstandingBalanceByFiscalYear." + retVal; } return retVal;}
		public string FnAccountStartDate(bool includeTableName = false)
		{var retVal = "Account_Start_Date"; if (includeTableName) { retVal = "CustomerCodeAccountOutstandingBalanceByFiscalYear." + retVal; } return retVal;}
		public string FnAccountEndDate(bool includeTableName = false)
		{var retVal = "Account_End_Date"; if (includeTableName) { retVal = "CustomerCodeAccountOutstandingBalanceByFiscalYear." + retVal; } return retVal;}
		#endregion
    }

    /// <summary>
    /// The row carries two Column attributes per property: one read by the project's reflection
    /// helpers and one by the NPoco layer. With ExplicitColumns, as in NPoco, only properties that
    /// carry a Column attribute are mapped, so a new property without one stays out of reads.
    /// </summary>
    [Serializable]
    [TableOrView("CustomerCodeAccountOutstandingBalanceByFiscalYear")]
    [TableName("CustomerCodeAccountOutstandingBalanceByFiscalYear")]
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
		/// <summary>
		/// Unlike the GUID key above, this link and all the value columns after it are nullable, so
		/// a row may have no customer code, cost or account dates.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("CustomerCodeGUID")]
        [Unique.Lib.NPoco.Column("CustomerCodeGUID")]
		
        public Guid? CustomerCodeGUID { get; set; }
		/// <summary>
		/// Both amounts are nullable decimals, so null means no value and is distinct from zero.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Cost")]
        [Unique.Lib.NPoco.Column("Cost")]
		
        public Decimal? Cost { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Foreign_Currency_Cost")]
        [Unique.Lib.NPoco.Column("Foreign_Currency_Cost")]
		
        public Decimal? ForeignCurrencyCost { get; set; }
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
        /// MemberwiseClone makes a shallow copy. Every property here is a value type, a nullable
        /// value type or an immutable string, so setting a property on the copy never changes the
        /// original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }

    /// <summary>
    /// Adds no members: it only fixes the generic query base to this view's row type.
    /// </summary>
    public  class Query : CommonQuery<DTOBasic>
	{
	
	}
}
