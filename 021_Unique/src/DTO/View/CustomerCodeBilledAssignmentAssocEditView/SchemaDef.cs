/*
 * Holds the name of the CustomerCodeBilledAssignmentAssocEditView view and of its columns as
 * compile-time string constants, so queries can name each column by a symbol instead of repeating
 * the literal.
 */
using Unique.CoreBase.DTO;

using Unique.Utilities.DTO.Reflection;

using Unique.Lib.NPoco;


using Unique.CoreBase.Root.DAOCore.DAODataCommand;


namespace Unique.DTO.View.CustomerCodeBilledAssignmentAssocEditView
{
  public class SchemaDef
  {
    /// <summary>
    /// These are const, so each value is copied into every calling assembly at build time; a caller
    /// built against an older value keeps that value until it is rebuilt.
    /// </summary>
    public const string TableOrViewName = "CustomerCodeBilledAssignmentAssocEditView";

    public const string FdGUID = "GUID";

    public const string FdItemNumberorName = "Item_Number_or_Name";

    public const string FdItemType = "Item_Type";

    public const string FdSiteGUID = "SiteGUID";

    public const string FdSubscriberGUID = "SubscriberGUID";

    public const string FdOrganizationGUID = "OrganizationGUID";

    public const string FdCustomerCodeGUID = "CustomerCodeGUID";

    public const string FdBilledAssignmentGUID = "BilledAssignmentGUID";

    public const string FdBillingStartDate = "Billing_Start_Date";

    public const string FdBillingEndDate = "Billing_End_Date";

    /// <summary>
    /// The five miscellaneous columns are numbered 1 to 5, and their column names carry a
    /// Configured_ prefix that the Fd names drop.
    /// </summary>
    public const string FdConfiguredCustomerCodeMiscellaneous1 = "Configured_Customer_Code_Miscellaneous_1";

    public const string FdConfiguredCustomerCodeMiscellaneous2 = "Configured_Customer_Code_Miscellaneous_2";

    public const string FdConfiguredCustomerCodeMiscellaneous3 = "Configured_Customer_Code_Miscellaneous_3";

    public const string FdConfiguredCustomerCodeMiscellaneous4 = "Configured_Customer_Code_Miscellaneous_4";

    public const string FdConfiguredCustomerCodeMiscellaneous5 = "Configured_Customer_Code_Miscellaneous_5";
  }
}
