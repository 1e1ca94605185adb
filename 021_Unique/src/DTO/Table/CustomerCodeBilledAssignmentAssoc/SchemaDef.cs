/*
 * Holds the table and column names as string constants. These duplicate the literals in the
 * DTOBasic column attributes and in SchemaName, so all three must change together when a column is
 * renamed.
 */
using Unique.CoreBase.Root.DAOCore;
using Unique.Utilities.BaseClass;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO;

namespace Unique.DTO.Table.CustomerCodeBilledAssignmentAssoc {
public class SchemaDef {
  #region Names of columns in table or view
/// <summary>
/// Const values are inlined into callers at compile time, so a change here needs every referencing
/// assembly rebuilt.
/// </summary>
public const string TableOrViewName = "CustomerCodeBilledAssignmentAssoc";
public const string FdGUID = "GUID";
public const string FdChargeType = "ChargeType";
public const string FdSiteGUID = "SiteGUID";
public const string FdSubscriberGUID = "SubscriberGUID";
public const string FdOrganizationGUID = "OrganizationGUID";
public const string FdCustomerCodeGUID = "CustomerCodeGUID";
public const string FdBilledAssignmentGUID = "BilledAssignmentGUID";
public const string FdBillingStartDate = "Billing_Start_Date";
public const string FdBillingEndDate = "Billing_End_Date";
/// <summary>
/// These five constants follow the database spelling with underscores, so
/// FdConfiguredCustomerCodeMiscellaneous3 holds Configured_Customer_Code_Miscellaneous_3.
/// </summary>
public const string FdConfiguredCustomerCodeMiscellaneous1 = "Configured_Customer_Code_Miscellaneous_1";
public const string FdConfiguredCustomerCodeMiscellaneous2 = "Configured_Customer_Code_Miscellaneous_2";
public const string FdConfiguredCustomerCodeMiscellaneous3 = "Configured_Customer_Code_Miscellaneous_3";
public const string FdConfiguredCustomerCodeMiscellaneous4 = "Configured_Customer_Code_Miscellaneous_4";
public const string FdConfiguredCustomerCodeMiscellaneous5 = "Configured_Customer_Code_Miscellaneous_5";

  #endregion
}
}
