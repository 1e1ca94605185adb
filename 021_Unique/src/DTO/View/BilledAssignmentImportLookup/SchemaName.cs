/*
 * Supplies the BilledAssignmentImportLookup view name and its eight column names. SchemaDef holds
 * them as constants, and SchemaName returns them from methods that can qualify a name with the
 * view. These must match the Column attributes on DTOBasic.
 */
namespace Unique.DTO.View.BilledAssignmentImportLookup {
  public class SchemaDef {
    public const string TableOrViewName = "BilledAssignmentImportLookup";
    public const string FdGUID = "GUID";
    public const string FdItemNumberorName = "Item_Number_or_Name";
    public const string FdItemType = "Item_Type";
    public const string FdBuildingName = "Building_Name";
    public const string FdSite = "Site";
    public const string FdPortName = "Port_Name";
    public const string FdPortDescription = "PortDescription";
    public const string FdIsParent = "IsParent";
  }

  /// <summary>
  /// Holds no state, so every call returns the same string for the same argument, and any instance
  /// can be reused or shared.
  /// </summary>
  public class SchemaName {
    public string TableOrViewName() { return "BilledAssignmentImportLookup"; }
    /// <summary>
    /// Each Fn method returns the column alone by default; with includeTableName true,
    /// FnSite(true), for example, returns BilledAssignmentImportLookup.Site.
    /// </summary>
    public string FnGUID(bool includeTableName = false) { string s = "GUID"; if (includeTableName) { s = "BilledAssignmentImportLookup." + s; } return s; }
    public string FnItemNumberorName(bool includeTableName = false) { string s = "Item_Number_or_Name"; if (includeTableName) { s = "BilledAssignmentImportLookup." + s; } return s; }
    public string FnItemType(bool includeTableName = false) { string s = "Item_Type"; if (includeTableName) { s = "BilledAssignmentImportLookup." + s; } return s; }
    public string FnBuildingName(bool includeTableName = false) { string s = "Building_Name"; if (includeTableName) { s = "BilledAssignmentImportLookup." + s; } return s; }
    public string FnSite(bool includeTableName = false) { string s = "Site"; if (includeTableName) { s = "BilledAssignmentImportLookup." + s; } return s; }
    public string FnPortName(bool includeTableName = false) { string s = "Port_Name"; if (includeTableName) { s = "BilledAssignmentImportLookup." + s; } return s; }
    /// <summary>
    /// PortDescription has no underscore, unlike Port_Name; match each spelling exactly.
    /// </summary>
    public string FnPortDescription(bool includeTableName = false) { string s = "PortDescription"; if (includeTableName) { s = "BilledAssignmentImportLookup." + s; } return s; }
    public string FnIsParent(bool includeTableName = false) { string s = "IsParent"; if (includeTableName) { s = "BilledAssignmentImportLookup." + s; } return s; }
  }
}
