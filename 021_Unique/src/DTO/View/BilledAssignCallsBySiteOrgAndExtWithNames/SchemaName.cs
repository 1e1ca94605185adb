/*
 * Provides the view and column names of BilledAssignCallsBySiteOrgAndExtWithNames in two forms for
 * building queries. SchemaDef holds them as compile-time constants. SchemaName returns them from
 * instance methods that can prefix the view name. The strings must stay identical to the Column
 * attributes on DTOBasic, because nothing here checks them against each other.
 */
namespace Unique.DTO.View.BilledAssignCallsBySiteOrgAndExtWithNames {
  /// <summary>
  /// Constants can be used where a compile-time value is required, such as attribute arguments or
  /// switch labels.
  /// </summary>
  public class SchemaDef {
    public const string TableOrViewName = "BilledAssignCallsBySiteOrgAndExtWithNames";
    public const string FdSite = "Site";
    public const string FdOrganization = "Organization";
    public const string FdGUID = "GUID";
    public const string FdBilledHistoryGUID = "BilledHistoryGUID";
    public const string FdSiteGUID = "SiteGUID";
    public const string FdOrgGUID = "OrgGUID";
    public const string FdDirectoryNumber = "Directory_Number";
    public const string FdCallType = "Call_Type";
    public const string FdTypeOfServiceGUID = "TypeOfServiceGUID";
    public const string FdTotalCost = "Total_Cost";
    public const string FdCallCount = "Call_Count";
    public const string FdTotalMinutes = "Total_Minutes";
    public const string FdMissionFundedCost = "Mission_Funded_Cost";
  }

  /// <summary>
  /// Holds no state, so any instance returns the same strings; callers must still create an
  /// instance because the methods are not static.
  /// </summary>
  public class SchemaName {
    public string TableOrViewName() { return "BilledAssignCallsBySiteOrgAndExtWithNames"; }
    /// <summary>
    /// Each Fn method starts from the bare column name and prepends the view name and a dot only
    /// when includeTableName is true. For example, FnSite(true) returns
    /// BilledAssignCallsBySiteOrgAndExtWithNames.Site, while FnSite() returns Site. No quoting or
    /// brackets are added.
    /// </summary>
    public string FnSite(bool includeTableName = false) { string s = "Site"; if (includeTableName) { s = "BilledAssignCallsBySiteOrgAndExtWithNames." + s; } return s; }
    public string FnOrganization(bool includeTableName = false) { string s = "Organization"; if (includeTableName) { s = "BilledAssignCallsBySiteOrgAndExtWithNames." + s; } return s; }
    public string FnGUID(bool includeTableName = false) { string s = "GUID"; if (includeTableName) { s = "BilledAssignCallsBySiteOrgAndExtWithNames." + s; } return s; }
    public string FnBilledHistoryGUID(bool includeTableName = false) { string s = "BilledHistoryGUID"; if (includeTableName) { s = "BilledAssignCallsBySiteOrgAndExtWithNames." + s; } return s; }
    public string FnSiteGUID(bool includeTableName = false) { string s = "SiteGUID"; if (includeTableName) { s = "BilledAssignCallsBySiteOrgAndExtWithNames." + s; } return s; }
    public string FnOrgGUID(bool includeTableName = false) { string s = "OrgGUID"; if (includeTableName) { s = "BilledAssignCallsBySiteOrgAndExtWithNames." + s; } return s; }
    public string FnDirectoryNumber(bool includeTableName = false) { string s = "Directory_Number"; if (includeTableName) { s = "BilledAssignCallsBySiteOrgAndExtWithNames." + s; } return s; }
    public string FnCallType(bool includeTableName = false) { string s = "Call_Type"; if (includeTableName) { s = "BilledAssignCallsBySiteOrgAndExtWithNames." + s; } return s; }
    public string FnTypeOfServiceGUID(bool includeTableName = false) { string s = "TypeOfServiceGUID"; if (includeTableName) { s = "BilledAssignCallsBySiteOrgAndExtWithNames." + s; } return s; }
    /// <summary>
    /// The column keeps its underscore as Total_Cost, while the DTOBasic property is TotalCost; use
    /// these strings, not property names, when writing SQL.
    /// </summary>
    public string FnTotalCost(bool includeTableName = false) { string s = "Total_Cost"; if (includeTableName) { s = "BilledAssignCallsBySiteOrgAndExtWithNames." + s; } return s; }
    public string FnCallCount(bool includeTableName = false) { string s = "Call_Count"; if (includeTableName) { s = "BilledAssignCallsBySiteOrgAndExtWithNames." + s; } return s; }
    public string FnTotalMinutes(bool includeTableName = false) { string s = "Total_Minutes"; if (includeTableName) { s = "BilledAssignCallsBySiteOrgAndExtWithNames." + s; } return s; }
    public string FnMissionFundedCost(bool includeTableName = false) { string s = "Mission_Funded_Cost"; if (includeTableName) { s = "BilledAssignCallsBySiteOrgAndExtWithNames." + s; } return s; }
  }
}
