/*
 * Builds column-name strings for ConfigurationPackageList queries from the SchemaDef constants.
 * Each Fn method returns its column bare by default, or prefixed with the view name and a dot when
 * includeTableName is true, and TableOrViewName returns the prefix alone. No state is kept and
 * only constants are read, so any instance returns the same strings regardless of call order. No
 * quoting is added in either form.
 */
namespace Unique.DTO.View.ConfigurationPackageList
{
  public class SchemaName
  {
    /// <summary>
    /// Returns the same text that the Fn methods place before the dot.
    /// </summary>
    public string TableOrViewName()
    {
      return SchemaDef.TableOrViewName;
    }

    /// <summary>
    /// Example: FnSite() returns Site, and FnSite(true) returns ConfigurationPackageList.Site. Each
    /// Fn method below takes the same two steps with its own constant.
    /// </summary>
    public string FnSite(bool includeTableName = false)
    {
      string name = SchemaDef.FdSite;
      // Defaults to false, so callers get the bare name unless they ask for the qualified form.
      if (includeTableName)
      {
        // Concatenation only; the SchemaDef text is used unchanged.
        name = SchemaDef.TableOrViewName + "." + name;
      }
      return name;
    }

    public string FnSiteGUID(bool includeTableName = false)
    {
      string name = SchemaDef.FdSiteGUID;
      if (includeTableName)
      {
        name = SchemaDef.TableOrViewName + "." + name;
      }
      return name;
    }

    public string FnOrganization(bool includeTableName = false)
    {
      string name = SchemaDef.FdOrganization;
      if (includeTableName)
      {
        name = SchemaDef.TableOrViewName + "." + name;
      }
      return name;
    }

    public string FnOrganizationGUID(bool includeTableName = false)
    {
      string name = SchemaDef.FdOrganizationGUID;
      if (includeTableName)
      {
        name = SchemaDef.TableOrViewName + "." + name;
      }
      return name;
    }

    /// <summary>
    /// Example: FnConfigurationPackageCategory(true) returns
    /// ConfigurationPackageList.Configuration_Package_Category, since the method follows the
    /// SchemaDef spelling rather than its own name.
    /// </summary>
    public string FnConfigurationPackageCategory(bool includeTableName = false)
    {
      string name = SchemaDef.FdConfigurationPackageCategory;
      if (includeTableName)
      {
        name = SchemaDef.TableOrViewName + "." + name;
      }
      return name;
    }

    /// <summary>
    /// The GUID helpers of the ConfigurationPackageItemList and ConfigurationPackageListTotals
    /// SchemaName classes also return a bare GUID. A query using more than one of these views
    /// should pass true.
    /// </summary>
    public string FnGUID(bool includeTableName = false)
    {
      string name = SchemaDef.FdGUID;
      if (includeTableName)
      {
        name = SchemaDef.TableOrViewName + "." + name;
      }
      return name;
    }

    public string FnPackageName(bool includeTableName = false)
    {
      string name = SchemaDef.FdPackageName;
      if (includeTableName)
      {
        name = SchemaDef.TableOrViewName + "." + name;
      }
      return name;
    }

    public string FnPackageType(bool includeTableName = false)
    {
      string name = SchemaDef.FdPackageType;
      if (includeTableName)
      {
        name = SchemaDef.TableOrViewName + "." + name;
      }
      return name;
    }

    public string FnPackageAction(bool includeTableName = false)
    {
      string name = SchemaDef.FdPackageAction;
      if (includeTableName)
      {
        name = SchemaDef.TableOrViewName + "." + name;
      }
      return name;
    }

    public string FnPackageCategoryGUID(bool includeTableName = false)
    {
      string name = SchemaDef.FdPackageCategoryGUID;
      if (includeTableName)
      {
        name = SchemaDef.TableOrViewName + "." + name;
      }
      return name;
    }

    /// <summary>
    /// WorkFlowGUID has no underscores, unlike most columns here, so the helper is the surer way to
    /// spell it.
    /// </summary>
    public string FnWorkFlowGUID(bool includeTableName = false)
    {
      string name = SchemaDef.FdWorkFlowGUID;
      if (includeTableName)
      {
        name = SchemaDef.TableOrViewName + "." + name;
      }
      return name;
    }

    public string FnIsPrivate(bool includeTableName = false)
    {
      string name = SchemaDef.FdIsPrivate;
      if (includeTableName)
      {
        name = SchemaDef.TableOrViewName + "." + name;
      }
      return name;
    }

    public string FnLimitBySite(bool includeTableName = false)
    {
      string name = SchemaDef.FdLimitBySite;
      if (includeTableName)
      {
        name = SchemaDef.TableOrViewName + "." + name;
      }
      return name;
    }

    public string FnLimitByOrganization(bool includeTableName = false)
    {
      string name = SchemaDef.FdLimitByOrganization;
      if (includeTableName)
      {
        name = SchemaDef.TableOrViewName + "." + name;
      }
      return name;
    }

    public string FnLimitBySubscriberType(bool includeTableName = false)
    {
      string name = SchemaDef.FdLimitBySubscriberType;
      if (includeTableName)
      {
        name = SchemaDef.TableOrViewName + "." + name;
      }
      return name;
    }

    public string FnRequiresResourceApproval(bool includeTableName = false)
    {
      string name = SchemaDef.FdRequiresResourceApproval;
      if (includeTableName)
      {
        name = SchemaDef.TableOrViewName + "." + name;
      }
      return name;
    }

    public string FnRequireFileAttachment(bool includeTableName = false)
    {
      string name = SchemaDef.FdRequireFileAttachment;
      if (includeTableName)
      {
        name = SchemaDef.TableOrViewName + "." + name;
      }
      return name;
    }

    /// <summary>
    /// FileAttachmentNote's column is File_Attachment_Note; the helper returns that spelling, with
    /// the view prefix when asked.
    /// </summary>
    public string FnFileAttachmentNote(bool includeTableName = false)
    {
      string name = SchemaDef.FdFileAttachmentNote;
      if (includeTableName)
      {
        name = SchemaDef.TableOrViewName + "." + name;
      }
      return name;
    }

    public string FnDescription(bool includeTableName = false)
    {
      string name = SchemaDef.FdDescription;
      if (includeTableName)
      {
        name = SchemaDef.TableOrViewName + "." + name;
      }
      return name;
    }

    /// <summary>
    /// SortOrder is the last column helper; adding a column takes a new SchemaDef constant and a
    /// matching method like this one.
    /// </summary>
    public string FnSortOrder(bool includeTableName = false)
    {
      string name = SchemaDef.FdSortOrder;
      if (includeTableName)
      {
        name = SchemaDef.TableOrViewName + "." + name;
      }
      return name;
    }
  }
}
