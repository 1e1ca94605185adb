/*
 * Maps the CiscoMobilityUserId table: a GUID key, a SwitchGUID, and a Mobility_User_Id string.
 * SchemaDef exposes these names as constants, and SchemaName exposes them through methods that can
 * add the table prefix. DTOBasic holds one row via paired column attributes, Compare tests two
 * rows for full equality, and Query.GetHelper supplies an InstanceTableQuery typed on DTOBasic and
 * SchemaName.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using System.ComponentModel.DataAnnotations;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.CiscoMobilityUserId {
  // For: CiscoMobilityUserId
  // ▬▬▬▬▬▬▬▬▬▬
  /// <summary>
  /// Database table/view/function field names
  /// </summary>
  public class SchemaDef {
    // Table/View/Function name
    public const string TableOrViewName = "CiscoMobilityUserId";

    // Fields in the Database
    public const string FdGUID = "GUID";
    public const string FdSwitchGUID = "SwitchGUID";
    public const string FdMobilityUserId = "Mobility_User_Id";
  } // SchemaDef

  /// <summary>
  /// Table/View Entity
  /// </summary>
  public class SchemaName {
    public string TableOrViewName() {
      return @"CiscoMobilityUserId";
    } // TableOrViewName
    /// <summary>
    /// By default returns just "GUID"; with true it becomes "CiscoMobilityUserId.GUID".
    /// </summary>
    public string FnGUID(bool includeTableName = false) {
      string output = "GUID";
      if (includeTableName) {output = @"CiscoMobilityUserId." + output;}
      return output;
    } // FnGUID
    public string FnSwitchGUID(bool includeTableName = false) {
      string output = "SwitchGUID";
      if (includeTableName) {output = @"CiscoMobilityUserId." + output;}
      return output;
    } // FnSwitchGUID
    /// <summary>
    /// FnMobilityUserId(true) gives "CiscoMobilityUserId.Mobility_User_Id"; the database name keeps
    /// the underscores that the property name drops.
    /// </summary>
    public string FnMobilityUserId(bool includeTableName = false) {
      string output = "Mobility_User_Id";
      if (includeTableName) {output = @"CiscoMobilityUserId." + output;}
      return output;
    } // FnMobilityUserId
  } // SchemaName

  /// <summary>
  /// Property names differ from column names, as MobilityUserId maps to Mobility_User_Id, so the
  /// Column attributes, not the property names, decide the mapping. Copy is a shallow clone, which
  /// suffices for Guid and string fields.
  /// </summary>
  [Serializable]
  [TableOrViewAttribute("CiscoMobilityUserId")] [TableName("CiscoMobilityUserId")] [Unique.Lib.NPoco.PrimaryKey("GUID")] [ExplicitColumns]
  public class DTOBasic : IDTOBase,GUIDField {
    // Primary Key:
    [Unique.Utilities.DTO.Reflection.PrimaryKey]
    [Unique.Utilities.DTO.Reflection.Column("GUID")] [Unique.Lib.NPoco.Column("GUID")] public Guid GUID {get; set;}

    [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")] [Unique.Lib.NPoco.Column("SwitchGUID")] public Guid SwitchGUID {get; set;}

    [Unique.Utilities.DTO.Reflection.Column("Mobility_User_Id")] [Unique.Lib.NPoco.Column("Mobility_User_Id")] public string MobilityUserId {get; set;}

    // Copy the values
    public DTOBasic Copy () {return (DTOBasic)MemberwiseClone();} // clone a new object
  } // DTOBasic

  // Compare: CommonTableQuery
  public class Compare {
    /// <summary>
    /// Compares GUID, SwitchGUID and MobilityUserId in turn, returning false at the first
    /// difference. "abc" and "ABC" do not match, two null ids do, and a null argument throws.
    /// </summary>
    public static bool IsMatch(DTOBasic first, DTOBasic second) {
      if (first.GUID != second.GUID)                            return false;
      else if (first.SwitchGUID != second.SwitchGUID)                            return false;
      else if (first.MobilityUserId != second.MobilityUserId)                            return false;
      return true;
    } // IsMatch
  } // Compare

  /// <summary>
  /// GetHelper hands back a newly constructed helper per call.
  /// </summary>
  public class Query : CommonTableQuery<DTOBasic> {
    public static InstanceTableQuery<DTOBasic,SchemaName> GetHelper() {
      return new InstanceTableQuery<DTOBasic,SchemaName>();
    } // GetHelper
  } // Query
} // Unique.DTO.Table.CiscoMobilityUserId
