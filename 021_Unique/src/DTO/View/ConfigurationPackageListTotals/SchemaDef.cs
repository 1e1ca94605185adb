/*
 * Holds the ConfigurationPackageListTotals view name and column names as const strings, read by
 * this namespace's DTOBasic attributes and SchemaName.
 */
namespace Unique.DTO.View.ConfigurationPackageListTotals
{
  public class SchemaDef
  {
    public const string TableOrViewName = "ConfigurationPackageListTotals";
    /// <summary>
    /// Only the two total columns are new. The other names repeat ConfigurationPackageList's
    /// SchemaDef strings exactly but are separate constants, so a rename of a shared column must be
    /// made in both classes.
    /// </summary>
    public const string FdTotalOneTimeCost = "Total_One_Time_Cost";
    public const string FdTotalRecurringCost = "Total_Recurring_Cost";
    public const string FdGUID = "GUID";
    public const string FdPackageName = "Package_Name";
    public const string FdPackageType = "Package_Type";
    public const string FdPackageAction = "Package_Action";
    public const string FdPackageCategoryGUID = "PackageCategoryGUID";
    public const string FdWorkFlowGUID = "WorkFlowGUID";
    public const string FdIsPrivate = "Is_Private";
    public const string FdLimitBySite = "Limit_By_Site";
    public const string FdLimitByOrganization = "Limit_By_Organization";
    public const string FdLimitBySubscriberType = "Limit_By_Subscriber_Type";
    public const string FdRequiresResourceApproval = "Requires_Resource_Approval";
    public const string FdRequireFileAttachment = "Require_File_Attachment";
    public const string FdFileAttachmentNote = "File_Attachment_Note";
    public const string FdDescription = "Description";
    public const string FdSortOrder = "SortOrder";
  }
}
