/*
 * Names the SwitchSiteNameView view and its fifteen columns as SchemaDef constants, and SchemaName
 * wraps each in a method returning the bare or view-qualified column. The constant order mirrors
 * the property order of this namespace's DTOBasic, with Manufacturer and Switch_Type at the end.
 * Each string must equal the column attribute on the matching property.
 */
namespace Unique.DTO.View.SwitchListBySiteName
{
  public class SchemaDef
  {
    /// <summary>
    /// This string is the prefix of every qualified name below, so qualified results read
    /// "SwitchSiteNameView.X", not "SwitchListBySiteName.X".
    /// </summary>
    public const string TableOrViewName = "SwitchSiteNameView";
    public const string FdSiteGUID = "SiteGUID";
    public const string FdSite = "Site";
    public const string FdGUID = "GUID";
    public const string FdSwitchName = "Switch_Name";
    public const string FdCacheBehaviorforAPI = "Cache_Behavior_for_API";
    public const string FdSoftwareLoad = "Software_Load";
    public const string FdUseRouting = "Use_Routing";
    public const string FdSoftwareLoadGUID = "SoftwareLoadGUID";
    public const string FdDSNTrunkRoute = "DSN_Trunk_Route";
    public const string FdCommercialTrunkRoute = "Commercial_Trunk_Route";
    public const string FdMessageTrunkRoute = "Message_Trunk_Route";
    public const string FdInstallDate = "Install_Date";
    public const string FdAPIQueryResultLimit = "API_Query_Result_Limit";
    public const string FdManufacturer = "Manufacturer";
    public const string FdSwitchType = "Switch_Type";
  }

  public class SchemaName
  {
    public string TableOrViewName()
    {
      // Every Fn method calls this for its prefix, so the prefix comes from the SchemaDef constant
      // rather than from a separate literal.
      return SchemaDef.TableOrViewName;
    }

    /// <summary>
    /// With includeTableName true this returns "SwitchSiteNameView.SiteGUID", otherwise
    /// "SiteGUID". The qualified form is needed when a join brings in another source with the same
    /// column name.
    /// </summary>
    public string FnSiteGUID(bool includeTableName = false)
    {
      return includeTableName ? TableOrViewName() + "." + SchemaDef.FdSiteGUID : SchemaDef.FdSiteGUID;
    }

    /// <summary>
    /// FnSite(true) returns "SwitchSiteNameView.Site", and the default call returns "Site".
    /// </summary>
    public string FnSite(bool includeTableName = false)
    {
      return includeTableName ? TableOrViewName() + "." + SchemaDef.FdSite : SchemaDef.FdSite;
    }

    /// <summary>
    /// Returns "GUID" or "SwitchSiteNameView.GUID". This column is distinct from the SiteGUID
    /// column returned by FnSiteGUID.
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
    /// FnUseRouting() returns "Use_Routing", the column spelling, not the UseRouting property name.
    /// </summary>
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

    public string FnInstallDate(bool includeTableName = false)
    {
      return includeTableName ? TableOrViewName() + "." + SchemaDef.FdInstallDate : SchemaDef.FdInstallDate;
    }

    /// <summary>
    /// No escaping is added, so the name goes out as "API_Query_Result_Limit" or
    /// "SwitchSiteNameView.API_Query_Result_Limit".
    /// </summary>
    public string FnAPIQueryResultLimit(bool includeTableName = false)
    {
      return includeTableName ? TableOrViewName() + "." + SchemaDef.FdAPIQueryResultLimit : SchemaDef.FdAPIQueryResultLimit;
    }

    /// <summary>
    /// Returns only the column name. The column is read into a string property here, unlike the
    /// byte Manufacturer of SwitchView.
    /// </summary>
    public string FnManufacturer(bool includeTableName = false)
    {
      return includeTableName ? TableOrViewName() + "." + SchemaDef.FdManufacturer : SchemaDef.FdManufacturer;
    }

    /// <summary>
    /// FnSwitchType(true) joins the view name, a dot and "Switch_Type" into
    /// "SwitchSiteNameView.Switch_Type".
    /// </summary>
    public string FnSwitchType(bool includeTableName = false)
    {
      return includeTableName ? TableOrViewName() + "." + SchemaDef.FdSwitchType : SchemaDef.FdSwitchType;
    }
  }
}
