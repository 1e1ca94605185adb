/*
 * Gives the BilledAssignmentGetAccountForCallSync view name and its nine column names in two
 * forms. SchemaDef holds them as constants, and SchemaName returns them from methods that can
 * qualify a name with the view. These strings must match the Column attributes on DTOBasic,
 * because nothing links them at compile time.
 */
namespace Unique.DTO.View.BilledAssignmentGetAccountForCallSync {
  /// <summary>
  /// Constant form, usable in attribute arguments and switch labels.
  /// </summary>
  public class SchemaDef {
    public const string TableOrViewName = "BilledAssignmentGetAccountForCallSync";
    public const string FdGUID = "GUID";
    public const string FdNumber = "Number";
    public const string FdStartBillingDate = "Start_Billing_Date";
    public const string FdEndBillingDate = "End_Billing_Date";
    public const string FdBillingAccountGUID = "BillingAccountGUID";
    public const string FdOrganizationGUID = "OrganizationGUID";
    public const string FdSiteGUID = "SiteGUID";
    public const string FdSubscriberGUID = "SubscriberGUID";
    public const string FdCustomerCodeGUID = "CustomerCodeGUID";
  }

  /// <summary>
  /// Instance form of the same names; the class keeps no state.
  /// </summary>
  public class SchemaName {
    public string TableOrViewName() { return "BilledAssignmentGetAccountForCallSync"; }
    /// <summary>
    /// With the default false, FnGUID() returns GUID; with true, it returns
    /// BilledAssignmentGetAccountForCallSync.GUID. Every Fn method follows this pattern and adds no
    /// quoting or brackets.
    /// </summary>
    public string FnGUID(bool includeTableName = false) { string s = "GUID"; if (includeTableName) { s = "BilledAssignmentGetAccountForCallSync." + s; } return s; }
    public string FnNumber(bool includeTableName = false) { string s = "Number"; if (includeTableName) { s = "BilledAssignmentGetAccountForCallSync." + s; } return s; }
    /// <summary>
    /// Start_Billing_Date and End_Billing_Date keep the underscores that the DTO properties drop.
    /// </summary>
    public string FnStartBillingDate(bool includeTableName = false) { string s = "Start_Billing_Date"; if (includeTableName) { s = "BilledAssignmentGetAccountForCallSync." + s; } return s; }
    public string FnEndBillingDate(bool includeTableName = false) { string s = "End_Billing_Date"; if (includeTableName) { s = "BilledAssignmentGetAccountForCallSync." + s; } return s; }
    public string FnBillingAccountGUID(bool includeTableName = false) { string s = "BillingAccountGUID"; if (includeTableName) { s = "BilledAssignmentGetAccountForCallSync." + s; } return s; }
    public string FnOrganizationGUID(bool includeTableName = false) { string s = "OrganizationGUID"; if (includeTableName) { s = "BilledAssignmentGetAccountForCallSync." + s; } return s; }
    public string FnSiteGUID(bool includeTableName = false) { string s = "SiteGUID"; if (includeTableName) { s = "BilledAssignmentGetAccountForCallSync." + s; } return s; }
    public string FnSubscriberGUID(bool includeTableName = false) { string s = "SubscriberGUID"; if (includeTableName) { s = "BilledAssignmentGetAccountForCallSync." + s; } return s; }
    public string FnCustomerCodeGUID(bool includeTableName = false) { string s = "CustomerCodeGUID"; if (includeTableName) { s = "BilledAssignmentGetAccountForCallSync." + s; } return s; }
  }
}
