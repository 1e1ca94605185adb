/*
 * Holds the table name and column names as string constants. They must stay equal to the literals
 * in the DTOBasic attributes and in SchemaName.
 */
using Unique.CoreBase.Root.DAOCore;
using Unique.Utilities.BaseClass;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO;

namespace Unique.DTO.Table.CustomerCodeAccountAssoc {
public class SchemaDef {
  #region Names of columns in table or view
/// <summary>
/// Being const, these are inlined into callers at compile time, so changing one requires rebuilding
/// every assembly that uses it.
/// </summary>
public const string TableOrViewName = "CustomerCodeAccountAssoc";
public const string FdGUID = "GUID";
public const string FdCustomerCodeGUID = "CustomerCodeGUID";
public const string FdCustomerAccountStatus = "Customer_Account_Status";
public const string FdBillingSequence = "Billing_Sequence";
public const string FdBillingAccountGUID = "BillingAccountGUID";
public const string FdBillingStartDate = "Billing_Start_Date";
public const string FdBillingEndDate = "Billing_End_Date";

  #endregion
}
}
