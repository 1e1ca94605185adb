/*
 * Defines names and a row type for the CustomerCodeActiveAccounts view, which has the same twelve
 * columns, in the same order and with the same spellings, as the CustomerCodeAccountHistory
 * definitions. SchemaDef gives the names as constants. SchemaName returns them from methods,
 * optionally prefixed with the view name. DTOBasic holds one row, with each property tied to its
 * column by two attributes. Query binds the generic query base to that row type. The two views are
 * kept in separate namespaces, so their identically named classes do not clash.
 */
using System;
using System.ComponentModel.DataAnnotations;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.CustomerCodeActiveAccounts
{
    /// <summary>
    /// Being const, these values are compiled into every caller. A change takes effect only once
    /// dependent code is rebuilt.
    /// </summary>
    public class SchemaDef
    {
        public  const  string  TableOrViewName = "CustomerCodeActiveAccounts" ;

        public  const  string  FdGUID = "GUID" ;
        public  const  string  FdCustomerCode = "Customer_Code" ;
        public  const  string  FdCustomerName = "Customer_Name" ;
        public  const  string  FdPrimaryContactNumber = "Primary_Contact_Number" ;
        public  const  string  FdEmailAddress = "Email_Address" ;
        public  const  string  FdSite = "Site" ;
        public  const  string  FdSiteGUID = "SiteGUID" ;
        public  const  string  FdAccountNumber = "Account_Number" ;
        public  const  string  FdOrganizationName = "Organization_Name" ;
        public  const  string  FdOrganizationPath = "Organization_Path" ;
        public  const  string  FdBillingStartDate = "Billing_Start_Date" ;
        public  const  string  FdBillingEndDate = "Billing_End_Date" ;
    }

    /// <summary>
    /// Each method returns a new string built from literals. No state is kept, so call order does
    /// not matter.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName() { return "CustomerCodeActiveAccounts"; }

		#region ===  FIELD NAME ===
		/// <summary>
		/// For example, FnGUID() returns "GUID", and FnGUID(true) returns
		/// "CustomerCodeActiveAccounts.GUID". The qualified form helps when the same column name
		/// also exists in another joined source.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{var retVal = "GUID"; if (includeTableName) { retVal = "CustomerCodeActiveAccounts." + retVal; } return retVal;}
		public string FnCustomerCode(bool includeTableName = false)
		{var retVal = "Customer_Code"; if (includeTableName) { retVal = "CustomerCodeActiveAccounts." + retVal; } return retVal;}
		public string FnCustomerName(bool includeTableName = false)
		{var retVal = "Customer_Name"; if (includeTableName) { retVal = "CustomerCodeActiveAccounts." + retVal; } return retVal;}
		public string FnPrimaryContactNumber(bool includeTableName = false)
		{var retVal = "Primary_Contact_Number"; if (includeTableName) { retVal = "CustomerCodeActiveAccounts." + retVal; } return retVal;}
		public string FnEmailAddress(bool includeTableName = false)
		{var retVal = "Email_Address"; if (includeTableName) { retVal = "CustomerCodeActiveAccounts." + retVal; } return retVal;}
		public string FnSite(bool includeTableName = false)
		{var retVal = "Site"; if (includeTableName) { retVal = "CustomerCodeActiveAccounts." + retVal; } return retVal;}
		public string FnSiteGUID(bool includeTableName = false)
		{var retVal = "SiteGUID"; if (includeTableName) { retVal = "CustomerCodeActiveAccounts." + retVal; } return retVal;}
		public string FnAccountNumber(bool includeTableName = false)
		{var retVal = "Account_Number"; if (includeTableName) { retVal = "CustomerCodeActiveAccounts." + retVal; } return retVal;}
		public string FnOrganizationName(bool includeTableName = false)
		{var retVal = "Organization_Name"; if (includeTableName) { retVal = "CustomerCodeActiveAccounts." + retVal; } return retVal;}
		public string FnOrganizationPath(bool includeTableName = false)
		{var retVal = "Organization_Path"; if (includeTableName) { retVal = "CustomerCodeActiveAccounts." + retVal; } return retVal;}
		public string FnBillingStartDate(bool includeTableName = false)
		{var retVal = "Billing_Start_Date"; if (includeTableName) { retVal = "CustomerCodeActiveAccounts." + retVal; } return retVal;}
		public string FnBillingEndDate(bool includeTableName = false)
		{var retVal = "Billing_End_Date"; if (includeTableName) { retVal = "CustomerCodeActiveAccounts." + retVal; } return retVal;}
		#endregion
    }

    /// <summary>
    /// The reflection-namespace Column attribute and the NPoco Column attribute on each property
    /// carry the same name and must be changed together. With ExplicitColumns, as in NPoco, a
    /// property without a Column attribute is not mapped.
    /// </summary>
    [Serializable]
    [TableOrView("CustomerCodeActiveAccounts")]
    [TableName("CustomerCodeActiveAccounts")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {   
		#region === PROPS ===
		/// <summary>
		/// GUID is the one non-nullable column. Every other property can be null, including
		/// SiteGUID and both billing dates.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
		
        public Guid GUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Customer_Code")]
        [Unique.Lib.NPoco.Column("Customer_Code")]
		
        public String CustomerCode { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Customer_Name")]
        [Unique.Lib.NPoco.Column("Customer_Name")]
		
        public String CustomerName { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Primary_Contact_Number")]
        [Unique.Lib.NPoco.Column("Primary_Contact_Number")]
		
        public String PrimaryContactNumber { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Email_Address")]
        [Unique.Lib.NPoco.Column("Email_Address")]
		
        public String EmailAddress { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Site")]
        [Unique.Lib.NPoco.Column("Site")]
		
        public String Site { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
        [Unique.Lib.NPoco.Column("SiteGUID")]
		
        public Guid? SiteGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Account_Number")]
        [Unique.Lib.NPoco.Column("Account_Number")]
		
        public String AccountNumber { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Organization_Name")]
        [Unique.Lib.NPoco.Column("Organization_Name")]
		
        public String OrganizationName { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Organization_Path")]
        [Unique.Lib.NPoco.Column("Organization_Path")]
		
        public String OrganizationPath { get; set; }
		/// <summary>
		/// The billing period is a pair of nullable dates, so either end may be missing for a row.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Billing_Start_Date")]
        [Unique.Lib.NPoco.Column("Billing_Start_Date")]
		
        public DateTime? BillingStartDate { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Billing_End_Date")]
        [Unique.Lib.NPoco.Column("Billing_End_Date")]
		
        public DateTime? BillingEndDate { get; set; }
        #endregion
		
					
        /// <summary>
        /// MemberwiseClone gives a shallow copy. All properties are value types, nullable value
        /// types or immutable strings, so changes to the copy do not reach the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }

    /// <summary>
    /// Has no members. It only fixes CommonQuery's type argument to this view's row type.
    /// </summary>
    public  class Query : CommonQuery<DTOBasic>
	{
	
	}
}
