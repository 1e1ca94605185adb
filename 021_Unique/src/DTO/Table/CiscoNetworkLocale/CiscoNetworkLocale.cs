/*
 * Maps the CiscoNetworkLocale table, whose rows hold a GUID key, a SwitchGUID and a Network_Locale
 * string. SchemaDef lists the names as constants, and SchemaName returns them with an optional
 * "CiscoNetworkLocale." prefix. DTOBasic is the row type, bound to columns through two parallel
 * attribute sets. Compare decides full equality of two rows, and Query.GetHelper couples DTOBasic
 * with SchemaName.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using System.ComponentModel.DataAnnotations;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.CiscoNetworkLocale {
  // For: CiscoNetworkLocale
  // ▬▬▬▬▬▬▬▬▬▬
  /// <summary>
  /// Database table/view/function field names
  /// </summary>
  public class SchemaDef {
    // Table/View/Function name
    public const string TableOrViewName = "CiscoNetworkLocale";

    // Fields in the Database
    public const string FdGUID = "GUID";
    public const string FdSwitchGUID = "SwitchGUID";
    public const string FdNetworkLocale = "Network_Locale";
  } // SchemaDef

  /// <summary>
  /// Table/View Entity
  /// </summary>
  public class SchemaName {
    public string TableOrViewName() {
      return @"CiscoNetworkLocale";
    } // TableOrViewName
    /// <summary>
    /// Plain call returns "GUID"; FnGUID(true) returns "CiscoNetworkLocale.GUID".
    /// </summary>
    public string FnGUID(bool includeTableName = false) {
      string output = "GUID";
      if (includeTableName) {output = @"CiscoNetworkLocale." + output;}
      return output;
    } // FnGUID
    public string FnSwitchGUID(bool includeTableName = false) {
      string output = "SwitchGUID";
      if (includeTableName) {output = @"CiscoNetworkLocale." + output;}
      return output;
    } // FnSwitchGUID
    /// <summary>
    /// The column is Network_Locale while the property is NetworkLocale, so SQL must use this name,
    /// not the property name.
    /// </summary>
    public string FnNetworkLocale(bool includeTableName = false) {
      string output = "Network_Locale";
      if (includeTableName) {output = @"CiscoNetworkLocale." + output;}
      return output;
    } // FnNetworkLocale
  } // SchemaName

  /// <summary>
  /// Both Column attributes on a property must name the same database column; ExplicitColumns
  /// leaves unattributed properties unmapped. Copy's shallow clone shares only immutable strings.
  /// </summary>
  [Serializable]
  [TableOrViewAttribute("CiscoNetworkLocale")] [TableName("CiscoNetworkLocale")] [Unique.Lib.NPoco.PrimaryKey("GUID")] [ExplicitColumns]
  public class DTOBasic : IDTOBase,GUIDField {
    // Primary Key:
    [Unique.Utilities.DTO.Reflection.PrimaryKey]
    [Unique.Utilities.DTO.Reflection.Column("GUID")] [Unique.Lib.NPoco.Column("GUID")] public Guid GUID {get; set;}

    [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")] [Unique.Lib.NPoco.Column("SwitchGUID")] public Guid SwitchGUID {get; set;}

    [Unique.Utilities.DTO.Reflection.Column("Network_Locale")] [Unique.Lib.NPoco.Column("Network_Locale")] public string NetworkLocale {get; set;}

    // Copy the values
    public DTOBasic Copy () {return (DTOBasic)MemberwiseClone();} // clone a new object
  } // DTOBasic

  // Compare: CommonTableQuery
  public class Compare {
    /// <summary>
    /// Every column must match for true. The check runs GUID, SwitchGUID, NetworkLocale and quits
    /// on the first difference. String comparison is exact and case-sensitive, and null rows throw.
    /// </summary>
    public static bool IsMatch(DTOBasic first, DTOBasic second) {
      if (first.GUID != second.GUID)                            return false;
      else if (first.SwitchGUID != second.SwitchGUID)                            return false;
      else if (first.NetworkLocale != second.NetworkLocale)                            return false;
      return true;
    } // IsMatch
  } // Compare

  /// <summary>
  /// GetHelper returns a new InstanceTableQuery on each call.
  /// </summary>
  public class Query : CommonTableQuery<DTOBasic> {
    public static InstanceTableQuery<DTOBasic,SchemaName> GetHelper() {
      return new InstanceTableQuery<DTOBasic,SchemaName>();
    } // GetHelper
  } // Query
} // Unique.DTO.Table.CiscoNetworkLocale
