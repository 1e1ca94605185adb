/*
 * Builds column-name strings for ConfigurationPackageListTotals queries from the SchemaDef
 * constants. Each Fn method returns its column bare by default, or prefixed with the view name and
 * a dot when includeTableName is true; TableOrViewName gives the prefix alone. The class keeps no
 * state, so any instance returns the same strings in any call order, and no quoting is added.
 */
namespace Unique.DTO.View.ConfigurationPackageListTotals
{
  public class SchemaName
  {
    /// <summary>
    /// The same text the Fn methods put before the dot.
    /// </summary>
    public string TableOrViewName()
    {
      return SchemaDef.TableOrViewName;
    }

    /// <summary>
    /// Example: FnTotalOneTimeCost() returns Total_One_Time_Cost and FnTotalOneTimeCost(true)
    /// returns ConfigurationPackageListTotals.Total_One_Time_Cost; the methods below follow the
    /// same steps.
    /// </summary>
    public string FnTotalOneTimeCost(bool includeTableName = false)
    {
      string name = SchemaDef.FdTotalOneTimeCost;
      // False by default, so only callers that ask get the qualified form.
      if (includeTableName)
      {
        // Concatenation only; the constant passes through unchanged.
        name = SchemaDef.TableOrViewName + "." + name;
      }
      return name;
    }

    public string FnTotalRecurringCost(bool includeTableName = false)
    {
      string name = SchemaDef.FdTotalRecurringCost;
      if (includeTableName)
      {
        name = SchemaDef.TableOrViewName + "." + name;
      }
      return name;
    }

    /// <summary>
    /// Bare GUID is identical to the ConfigurationPackageList and ConfigurationPackageItemList GUID
    /// column names, so qualify it when a query joins these views.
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

    /// <summary>
    /// From here on the columns share their names with ConfigurationPackageList, so the unqualified
    /// result alone can't tell the two views apart.
    /// </summary>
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

    public string FnWorkFlowGUID(bool includeTableName = false)
    {
      string name = SchemaDef.FdWorkFlowGUID;
      if (includeTableName)
      {
        name = SchemaDef.TableOrViewName + "." + name;
      }
      return name;
    }

    /// <summary>
    /// Example: FnIsPrivate(true) returns ConfigurationPackageListTotals.Is_Private, while the same
    /// call on ConfigurationPackageList's SchemaName returns ConfigurationPackageList.Is_Private.
    /// </summary>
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
    /// Last helper; adding a column needs a SchemaDef constant and a method of this shape.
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
