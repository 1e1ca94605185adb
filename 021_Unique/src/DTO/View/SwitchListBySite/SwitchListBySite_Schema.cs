/*
 * Lists the SwitchListBySite view name and its fourteen column names as SchemaDef constants, and
 * SchemaName turns each into a bare or view-qualified name. The spelling follows the DTOBasic
 * attributes in the same namespace. Apart from SiteGUID, the columns and their Fn methods repeat
 * those for SwitchView and differ only in the prefix they produce.
 */
namespace Unique.DTO.View.SwitchListBySite
{
  public class SchemaDef
  {
    /// <summary>
    /// Here the view name matches the namespace, unlike SwitchList, whose view is SwitchView.
    /// </summary>
    public const string TableOrViewName = "SwitchListBySite";
    public const string FdSiteGUID = "SiteGUID";
    public const string FdGUID = "GUID";
    public const string FdSwitchName = "Switch_Name";
    public const string FdCacheBehaviorforAPI = "Cache_Behavior_for_API";
    public const string FdSoftwareLoad = "Software_Load";
    public const string FdManufacturer = "Manufacturer";
    public const string FdSwitchType = "Switch_Type";
    public const string FdUseRouting = "Use_Routing";
    public const string FdSoftwareLoadGUID = "SoftwareLoadGUID";
    public const string FdDSNTrunkRoute = "DSN_Trunk_Route";
    public const string FdCommercialTrunkRoute = "Commercial_Trunk_Route";
    public const string FdMessageTrunkRoute = "Message_Trunk_Route";
    public const string FdInstallDate = "Install_Date";
    public const string FdAPIQueryResultLimit = "API_Query_Result_Limit";
  }

  public class SchemaName
  {
    public string TableOrViewName()
    {
      return SchemaDef.TableOrViewName;
    }

    /// <summary>
    /// FnSiteGUID(true) yields "SwitchListBySite.SiteGUID", and FnSiteGUID() yields "SiteGUID".
    /// </summary>
    public string FnSiteGUID(bool includeTableName = false)
    {
      return includeTableName ? TableOrViewName() + "." + SchemaDef.FdSiteGUID : SchemaDef.FdSiteGUID;
    }

    /// <summary>
    /// The qualified form "SwitchListBySite.GUID" distinguishes this column from a GUID column of
    /// any other source named in the same statement.
    /// </summary>
    public string FnGUID(bool includeTableName = false)
    {
      return includeTableName ? TableOrViewName() + "." + SchemaDef.FdGUID : SchemaDef.FdGUID;
    }

    public string FnSwitchName(bool includeTableName = false)
    {
      return includeTableName ? TableOrViewName() + "." + SchemaDef.FdSwitchName : SchemaDef.FdSwitchName;
    }

    public string FnCacheBehaviorforAPI(bool includeTableName = false)
    {
      return includeTableName ? TableOrViewName() + "." + SchemaDef.FdCacheBehaviorforAPI : SchemaDef.FdCacheBehaviorforAPI;
    }

    public string FnSoftwareLoad(bool includeTableName = false)
    {
      return includeTableName ? TableOrViewName() + "." + SchemaDef.FdSoftwareLoad : SchemaDef.FdSoftwareLoad;
    }

    /// <summary>
    /// Returns a name only. The column's byte type comes from the DTOBasic property, not from
    /// anything here.
    /// </summary>
    public string FnManufacturer(bool includeTableName = false)
    {
      return includeTableName ? TableOrViewName() + "." + SchemaDef.FdManufacturer : SchemaDef.FdManufacturer;
    }

    public string FnSwitchType(bool includeTableName = false)
    {
      return includeTableName ? TableOrViewName() + "." + SchemaDef.FdSwitchType : SchemaDef.FdSwitchType;
    }

    public string FnUseRouting(bool includeTableName = false)
    {
      return includeTableName ? TableOrViewName() + "." + SchemaDef.FdUseRouting : SchemaDef.FdUseRouting;
    }

    public string FnSoftwareLoadGUID(bool includeTableName = false)
    {
      return includeTableName ? TableOrViewName() + "." + SchemaDef.FdSoftwareLoadGUID : SchemaDef.FdSoftwareLoadGUID;
    }

    public string FnDSNTrunkRoute(bool includeTableName = false)
    {
      return includeTableName ? TableOrViewName() + "." + SchemaDef.FdDSNTrunkRoute : SchemaDef.FdDSNTrunkRoute;
    }

    public string FnCommercialTrunkRoute(bool includeTableName = false)
    {
      return includeTableName ? TableOrViewName() + "." + SchemaDef.FdCommercialTrunkRoute : SchemaDef.FdCommercialTrunkRoute;
    }

    public string FnMessageTrunkRoute(bool includeTableName = false)
    {
      return includeTableName ? TableOrViewName() + "." + SchemaDef.FdMessageTrunkRoute : SchemaDef.FdMessageTrunkRoute;
    }

    /// <summary>
    /// For example, FnInstallDate(true) returns "SwitchListBySite.Install_Date", and the default
    /// false argument gives "Install_Date".
    /// </summary>
    public string FnInstallDate(bool includeTableName = false)
    {
      return includeTableName ? TableOrViewName() + "." + SchemaDef.FdInstallDate : SchemaDef.FdInstallDate;
    }

    /// <summary>
    /// The default parameter is false, so FnAPIQueryResultLimit() with no argument returns the bare
    /// "API_Query_Result_Limit".
    /// </summary>
    public string FnAPIQueryResultLimit(bool includeTableName = false)
    {
      return includeTableName ? TableOrViewName() + "." + SchemaDef.FdAPIQueryResultLimit : SchemaDef.FdAPIQueryResultLimit;
    }
  }
}
