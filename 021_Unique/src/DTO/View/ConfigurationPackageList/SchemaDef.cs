/*
 * Lists the ConfigurationPackageList view name and its column names as const strings. The DTOBasic
 * mapping attributes and SchemaName both read these values, so changing one here renames the
 * column for the mappers and the name builders together.
 */
namespace Unique.DTO.View.ConfigurationPackageList
{
  public class SchemaDef
  {
    public const string TableOrViewName = "ConfigurationPackageList";
    public const string FdSite = "Site";
    public const string FdSiteGUID = "SiteGUID";
    public const string FdOrganization = "Organization";
    public const string FdOrganizationGUID = "OrganizationGUID";
    /// <summary>
    /// Column names mix styles, such as Configuration_Package_Category beside PackageCategoryGUID
    /// and SortOrder; the constant, not the property name, must match the view.
    /// </summary>
    public const string FdConfigurationPackageCategory = "Configuration_Package_Category";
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
