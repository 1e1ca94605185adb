/*
 * Maps the Cisco_MLPP_Domain table, whose rows hold a GUID key, a SwitchGUID and an MLPP_Domain
 * string. SchemaDef gives the names as constants, and SchemaName gives them through methods that
 * can prefix the table name. DTOBasic is the row object, and Compare tests two rows column by
 * column. Query's GetHelper pairs DTOBasic with SchemaName in an InstanceTableQuery. The table
 * name is written out separately in SchemaDef, SchemaName and DTOBasic's attributes, so a rename
 * must change every copy.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using System.ComponentModel.DataAnnotations;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.CiscoMlppDomain {
  // For: CiscoMlppDomain
  // ▬▬▬▬▬▬▬▬▬▬
  /// <summary>
  /// Database table/view/function field names
  /// </summary>
  public class SchemaDef {
    // Table/View/Function name
    public const string TableOrViewName = "Cisco_MLPP_Domain";

    // Fields in the Database
    public const string FdGUID = "GUID";
    public const string FdSwitchGUID = "SwitchGUID";
    public const string FdMLPPDomain = "MLPP_Domain";
  } // SchemaDef

  /// <summary>
  /// Table/View Entity
  /// </summary>
  public class SchemaName {
    public string TableOrViewName() {
      return @"Cisco_MLPP_Domain";
    } // TableOrViewName
    /// <summary>
    /// Gives "GUID" by default; passing true adds the table name and a dot, giving
    /// "Cisco_MLPP_Domain.GUID".
    /// </summary>
    public string FnGUID(bool includeTableName = false) {
      string output = "GUID";
      if (includeTableName) {output = @"Cisco_MLPP_Domain." + output;}
      return output;
    } // FnGUID
    public string FnSwitchGUID(bool includeTableName = false) {
      string output = "SwitchGUID";
      if (includeTableName) {output = @"Cisco_MLPP_Domain." + output;}
      return output;
    } // FnSwitchGUID
    /// <summary>
    /// FnMLPPDomain(true) returns "Cisco_MLPP_Domain.MLPP_Domain"; use the qualified form wherever
    /// joined tables share column names.
    /// </summary>
    public string FnMLPPDomain(bool includeTableName = false) {
      string output = "MLPP_Domain";
      if (includeTableName) {output = @"Cisco_MLPP_Domain." + output;}
      return output;
    } // FnMLPPDomain
  } // SchemaName

  /// <summary>
  /// Each property needs the same column name in both Column attributes; under ExplicitColumns a
  /// property without a Column attribute is not mapped. Copy's MemberwiseClone is shallow, which is
  /// enough here because every field is a Guid or an immutable string.
  /// </summary>
  [Serializable]
  [TableOrViewAttribute("Cisco_MLPP_Domain")] [TableName("Cisco_MLPP_Domain")] [Unique.Lib.NPoco.PrimaryKey("GUID")] [ExplicitColumns]
  public class DTOBasic : IDTOBase,GUIDField {
    // Primary Key:
    [Unique.Utilities.DTO.Reflection.PrimaryKey]
    [Unique.Utilities.DTO.Reflection.Column("GUID")] [Unique.Lib.NPoco.Column("GUID")] public Guid GUID {get; set;}

    [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")] [Unique.Lib.NPoco.Column("SwitchGUID")] public Guid SwitchGUID {get; set;}

    [Unique.Utilities.DTO.Reflection.Column("MLPP_Domain")] [Unique.Lib.NPoco.Column("MLPP_Domain")] public string MLPPDomain {get; set;}

    // Copy the values
    public DTOBasic Copy () {return (DTOBasic)MemberwiseClone();} // clone a new object
  } // DTOBasic

  // Compare: CommonTableQuery
  public class Compare {
    /// <summary>
    /// Checks GUID, then SwitchGUID, then MLPPDomain, and returns false at the first difference.
    /// String == is ordinal and case-sensitive, and two nulls match. A null argument throws
    /// NullReferenceException.
    /// </summary>
    public static bool IsMatch(DTOBasic first, DTOBasic second) {
      if (first.GUID != second.GUID)                            return false;
      else if (first.SwitchGUID != second.SwitchGUID)                            return false;
      else if (first.MLPPDomain != second.MLPPDomain)                            return false;
      return true;
    } // IsMatch
  } // Compare

  /// <summary>
  /// GetHelper builds a fresh InstanceTableQuery on every call, so callers share no helper state.
  /// </summary>
  public class Query : CommonTableQuery<DTOBasic> {
    public static InstanceTableQuery<DTOBasic,SchemaName> GetHelper() {
      return new InstanceTableQuery<DTOBasic,SchemaName>();
    } // GetHelper
  } // Query
} // Unique.DTO.Table.CiscoMlppDomain
