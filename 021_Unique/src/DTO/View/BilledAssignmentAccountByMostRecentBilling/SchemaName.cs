/*
 * Exposes the BilledAssignmentAccountByMostRecentBilling view name and its nine column names, as
 * constants in SchemaDef and as methods in SchemaName. Both classes repeat the strings used in the
 * DTOBasic Column attributes, so renaming a column requires editing all three.
 */
namespace Unique.DTO.View.BilledAssignmentAccountByMostRecentBilling {
  /// <summary>
  /// Use these constants where a compile-time string is needed, such as attribute arguments.
  /// </summary>
  public class SchemaDef {
    public const string TableOrViewName = "BilledAssignmentAccountByMostRecentBilling";
    public const string FdGUID = "GUID";
    public const string FdBilledAssignmentGUID = "BilledAssignmentGUID";
    public const string FdChargeType = "ChargeType";
    public const string FdSiteGUID = "SiteGUID";
    public const string FdSubscriberGUID = "SubscriberGUID";
    public const string FdOrganizationGUID = "OrganizationGUID";
    public const string FdBillingAccountGUID = "BillingAccountGUID";
    public const string FdBillingStartDate = "Billing_Start_Date";
    public const string FdBillingEndDate = "Billing_End_Date";
  }

  /// <summary>
  /// Stateless; an instance is needed only because the methods are not static.
  /// </summary>
  public class SchemaName {
    public string TableOrViewName() { return "BilledAssignmentAccountByMostRecentBilling"; }
    /// <summary>
    /// Each Fn method returns the bare column name, or, with includeTableName true, the view name,
    /// a dot and the column. For example, FnGUID(true) gives
    /// BilledAssignmentAccountByMostRecentBilling.GUID, which keeps GUID unambiguous in joins where
    /// other tables have a column of the same name.
    /// </summary>
    public string FnGUID(bool includeTableName = false) { string s = "GUID"; if (includeTableName) { s = "BilledAssignmentAccountByMostRecentBilling." + s; } return s; }
    public string FnBilledAssignmentGUID(bool includeTableName = false) { string s = "BilledAssignmentGUID"; if (includeTableName) { s = "BilledAssignmentAccountByMostRecentBilling." + s; } return s; }
    public string FnChargeType(bool includeTableName = false) { string s = "ChargeType"; if (includeTableName) { s = "BilledAssignmentAccountByMostRecentBilling." + s; } return s; }
    public string FnSiteGUID(bool includeTableName = false) { string s = "SiteGUID"; if (includeTableName) { s = "BilledAssignmentAccountByMostRecentBilling." + s; } return s; }
    public string FnSubscriberGUID(bool includeTableName = false) { string s = "SubscriberGUID"; if (includeTableName) { s = "BilledAssignmentAccountByMostRecentBilling." + s; } return s; }
    public string FnOrganizationGUID(bool includeTableName = false) { string s = "OrganizationGUID"; if (includeTableName) { s = "BilledAssignmentAccountByMostRecentBilling." + s; } return s; }
    public string FnBillingAccountGUID(bool includeTableName = false) { string s = "BillingAccountGUID"; if (includeTableName) { s = "BilledAssignmentAccountByMostRecentBilling." + s; } return s; }
    /// <summary>
    /// Billing_Start_Date keeps its underscores, unlike the BillingStartDate property.
    /// </summary>
    public string FnBillingStartDate(bool includeTableName = false) { string s = "Billing_Start_Date"; if (includeTableName) { s = "BilledAssignmentAccountByMostRecentBilling." + s; } return s; }
    public string FnBillingEndDate(bool includeTableName = false) { string s = "Billing_End_Date"; if (includeTableName) { s = "BilledAssignmentAccountByMostRecentBilling." + s; } return s; }
  }
}
