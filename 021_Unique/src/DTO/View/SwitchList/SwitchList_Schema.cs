/*
 * Exposes the SwitchView name and its thirteen column names as constants, and SchemaName returns
 * each column either bare or qualified by the view name. The namespace says SwitchList, but every
 * string here says SwitchView, matching the attributes on this namespace's DTOBasic. A renamed
 * column has to change in SchemaDef and in both attributes of its property.
 */
namespace Unique.DTO.View.SwitchList
{
  public class SchemaDef
  {
    /// <summary>
    /// This string is the prefix of every qualified name below, so changing it changes every result
    /// produced with includeTableName true.
    /// </summary>
    public const string TableOrViewName = "SwitchView";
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
    /// <summary>
    /// SchemaName holds no fields, so any instance gives the same results. Each Fn method calls
    /// this method to build its prefix.
    /// </summary>
    public string TableOrViewName()
    {
      return SchemaDef.TableOrViewName;
    }

    /// <summary>
    /// With includeTableName true this yields "SwitchView.GUID", otherwise "GUID". Qualify the name
    /// when joining the hunt group views or site lists, which also have a GUID column and would
    /// make a bare name ambiguous.
    /// </summary>
    public string FnGUID(bool includeTableName = false)
    {
      return includeTableName ? TableOrViewName() + "." + SchemaDef.FdGUID : SchemaDef.FdGUID;
    }

    public string FnSwitchName(bool includeTableName = false)
    {
      // FnSwitchName(true) gives "SwitchView.Switch_Name". The result uses the column spelling
      // with underscores, not the property name SwitchName.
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
      // Column names are returned as stored: FnDSNTrunkRoute() gives "DSN_Trunk_Route". No quoting
      // or bracketing is added in either form.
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
    /// FnAPIQueryResultLimit(true) concatenates "SwitchView", "." and "API_Query_Result_Limit" into
    /// "SwitchView.API_Query_Result_Limit".
    /// </summary>
    public string FnAPIQueryResultLimit(bool includeTableName = false)
    {
      return includeTableName ? TableOrViewName() + "." + SchemaDef.FdAPIQueryResultLimit : SchemaDef.FdAPIQueryResultLimit;
    }
  }
}
