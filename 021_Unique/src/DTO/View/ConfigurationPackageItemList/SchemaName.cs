/*
 * Builds column-name strings for ConfigurationPackageItemList queries from the SchemaDef
 * constants. Each Fn method returns its column bare by default, or as view name, dot and column
 * when includeTableName is true, and TableOrViewName returns the prefix alone. The class holds no
 * state and reads only constants, so any instance gives the same results in any call order.
 * Neither form adds quotes or brackets.
 */
namespace Unique.DTO.View.ConfigurationPackageItemList
{
  public class SchemaName
  {
    /// <summary>
    /// Same string the Fn methods put before the dot when qualifying.
    /// </summary>
    public string TableOrViewName()
    {
      return SchemaDef.TableOrViewName;
    }

    /// <summary>
    /// Example: FnRecurringCost() returns Recurring_Cost and FnRecurringCost(true) returns
    /// ConfigurationPackageItemList.Recurring_Cost; every Fn method below repeats these steps with
    /// its own constant.
    /// </summary>
    public string FnRecurringCost(bool includeTableName = false)
    {
      string name = SchemaDef.FdRecurringCost;
      // The default false keeps bare names for single-view queries; pass true where another source
      // in the same query has a column of that name.
      if (includeTableName)
      {
        // Plain concatenation, so the SchemaDef text passes through unchanged.
        name = SchemaDef.TableOrViewName + "." + name;
      }
      return name;
    }

    public string FnOneTimeCost(bool includeTableName = false)
    {
      string name = SchemaDef.FdOneTimeCost;
      if (includeTableName)
      {
        name = SchemaDef.TableOrViewName + "." + name;
      }
      return name;
    }

    public string FnBillableCostTypeGUID(bool includeTableName = false)
    {
      string name = SchemaDef.FdBillableCostTypeGUID;
      if (includeTableName)
      {
        name = SchemaDef.TableOrViewName + "." + name;
      }
      return name;
    }

    public string FnEquipmentName(bool includeTableName = false)
    {
      string name = SchemaDef.FdEquipmentName;
      if (includeTableName)
      {
        name = SchemaDef.TableOrViewName + "." + name;
      }
      return name;
    }

    public string FnInventoryPolicy(bool includeTableName = false)
    {
      string name = SchemaDef.FdInventoryPolicy;
      if (includeTableName)
      {
        name = SchemaDef.TableOrViewName + "." + name;
      }
      return name;
    }

    public string FnIsServiceType(bool includeTableName = false)
    {
      string name = SchemaDef.FdIsServiceType;
      if (includeTableName)
      {
        name = SchemaDef.TableOrViewName + "." + name;
      }
      return name;
    }

    public string FnAllowCostAdjustment(bool includeTableName = false)
    {
      string name = SchemaDef.FdAllowCostAdjustment;
      if (includeTableName)
      {
        name = SchemaDef.TableOrViewName + "." + name;
      }
      return name;
    }

    public string FnPartNameGUID(bool includeTableName = false)
    {
      string name = SchemaDef.FdPartNameGUID;
      if (includeTableName)
      {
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

    /// <summary>
    /// GUID is also a column name in the ConfigurationPackageList and
    /// ConfigurationPackageListTotals views, so a query naming more than one of them needs the
    /// qualified form.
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

    public string FnPackageGUID(bool includeTableName = false)
    {
      string name = SchemaDef.FdPackageGUID;
      if (includeTableName)
      {
        name = SchemaDef.TableOrViewName + "." + name;
      }
      return name;
    }

    public string FnEquipmentServiceMainGUID(bool includeTableName = false)
    {
      string name = SchemaDef.FdEquipmentServiceMainGUID;
      if (includeTableName)
      {
        name = SchemaDef.TableOrViewName + "." + name;
      }
      return name;
    }

    public string FnEquipmentServiceItemGUID(bool includeTableName = false)
    {
      string name = SchemaDef.FdEquipmentServiceItemGUID;
      if (includeTableName)
      {
        name = SchemaDef.TableOrViewName + "." + name;
      }
      return name;
    }

    public string FnQuantityNeeded(bool includeTableName = false)
    {
      string name = SchemaDef.FdQuantityNeeded;
      if (includeTableName)
      {
        name = SchemaDef.TableOrViewName + "." + name;
      }
      return name;
    }

    /// <summary>
    /// Adding a column takes a new SchemaDef constant plus a method shaped like this one.
    /// </summary>
    public string FnSortPosition(bool includeTableName = false)
    {
      string name = SchemaDef.FdSortPosition;
      if (includeTableName)
      {
        name = SchemaDef.TableOrViewName + "." + name;
      }
      return name;
    }
  }
}
