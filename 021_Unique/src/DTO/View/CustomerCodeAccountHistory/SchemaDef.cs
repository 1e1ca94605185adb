/*
 * Holds the CustomerCodeAccountHistory view name and its twelve column names as string constants,
 * so that query code can name a column by a compile-checked identifier instead of a repeated
 * literal. Each Fd value is the exact column name, underscores included.
 */
using System.ComponentModel.DataAnnotations;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.CustomerCodeAccountHistory
{
    public class SchemaDef
    {
        /// <summary>
        /// Because these are const, their values are copied into callers when they compile, so
        /// changing one means rebuilding every assembly that uses it.
        /// </summary>
        public  const  string  TableOrViewName = "CustomerCodeAccountHistory" ;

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
}
