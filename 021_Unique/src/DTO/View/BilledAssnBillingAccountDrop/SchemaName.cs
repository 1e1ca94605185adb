/*
 * Holds the BilledAssnBillingAccountDrop view name and its three column names, as SchemaDef
 * constants and as SchemaName methods.
 */
namespace Unique.DTO.View.BilledAssnBillingAccountDrop {
  public class SchemaDef {
    public const string TableOrViewName = "BilledAssnBillingAccountDrop";
    public const string FdGUID = "GUID";
    public const string FdAccountNumber = "Account_Number";
    public const string FdBilledAssignmentGUID = "BilledAssignmentGUID";
  }

  public class SchemaName {
    public string TableOrViewName() { return "BilledAssnBillingAccountDrop"; }
    /// <summary>
    /// Each Fn method returns the bare column, or, with includeTableName true, the view-qualified
    /// form, such as BilledAssnBillingAccountDrop.GUID.
    /// </summary>
    public string FnGUID(bool includeTableName = false) { string s = "GUID"; if (includeTableName) { s = "BilledAssnBillingAccountDrop." + s; } return s; }
    public string FnAccountNumber(bool includeTableName = false) { string s = "Account_Number"; if (includeTableName) { s = "BilledAssnBillingAccountDrop." + s; } return s; }
    public string FnBilledAssignmentGUID(bool includeTableName = false) { string s = "BilledAssignmentGUID"; if (includeTableName) { s = "BilledAssnBillingAccountDrop." + s; } return s; }
  }
}
