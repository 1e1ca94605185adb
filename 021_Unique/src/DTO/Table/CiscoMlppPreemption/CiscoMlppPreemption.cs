/*
 * Maps the CiscoMlppPreemption table, whose rows are a GUID key, a SwitchGUID and an
 * MLPP_Preemption string. Unlike the neighbouring Cisco_MLPP_* tables, this table name has no
 * underscores, and every hard-coded copy here uses that spelling. SchemaDef and SchemaName provide
 * the names, and DTOBasic carries a row through two attribute sets. Compare matches rows on all
 * three columns, and Query.GetHelper binds DTOBasic to SchemaName.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using System.ComponentModel.DataAnnotations;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.CiscoMlppPreemption {
  // For: CiscoMlppPreemption
  // ▬▬▬▬▬▬▬▬▬▬
  /// <summary>
  /// Database table/view/function field names
  /// </summary>
  public class SchemaDef {
    // Table/View/Function name
    public const string TableOrViewName = "CiscoMlppPreemption";

    // Fields in the Database
    public const string FdGUID = "GUID";
    public const string FdSwitchGUID = "SwitchGUID";
    public const string FdMLPPPreemption = "MLPP_Preemption";
  } // SchemaDef

  /// <summary>
  /// Table/View Entity
  /// </summary>
  public class SchemaName {
    public string TableOrViewName() {
      return @"CiscoMlppPreemption";
    } // TableOrViewName
    /// <summary>
    /// Returns "GUID", or "CiscoMlppPreemption.GUID" when includeTableName is true, for use where
    /// joined tables share column names.
    /// </summary>
    public string FnGUID(bool includeTableName = false) {
      string output = "GUID";
      if (includeTableName) {output = @"CiscoMlppPreemption." + output;}
      return output;
    } // FnGUID
    public string FnSwitchGUID(bool includeTableName = false) {
      string output = "SwitchGUID";
      if (includeTableName) {output = @"CiscoMlppPreemption." + output;}
      return output;
    } // FnSwitchGUID
    public string FnMLPPPreemption(bool includeTableName = false) {
      string output = "MLPP_Preemption";
      if (includeTableName) {output = @"CiscoMlppPreemption." + output;}
      return output;
    } // FnMLPPPreemption
  } // SchemaName

  /// <summary>
  /// With ExplicitColumns, only properties bearing a Column attribute are mapped, so an added
  /// column needs both Column attributes with the database name. MemberwiseClone in Copy duplicates
  /// the Guid values and shares the immutable strings.
  /// </summary>
  [Serializable]
  [TableOrViewAttribute("CiscoMlppPreemption")] [TableName("CiscoMlppPreemption")] [Unique.Lib.NPoco.PrimaryKey("GUID")] [ExplicitColumns]
  public class DTOBasic : IDTOBase,GUIDField {
    // Primary Key:
    [Unique.Utilities.DTO.Reflection.PrimaryKey]
    [Unique.Utilities.DTO.Reflection.Column("GUID")] [Unique.Lib.NPoco.Column("GUID")] public Guid GUID {get; set;}

    [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")] [Unique.Lib.NPoco.Column("SwitchGUID")] public Guid SwitchGUID {get; set;}

    [Unique.Utilities.DTO.Reflection.Column("MLPP_Preemption")] [Unique.Lib.NPoco.Column("MLPP_Preemption")] public string MLPPPreemption {get; set;}

    // Copy the values
    public DTOBasic Copy () {return (DTOBasic)MemberwiseClone();} // clone a new object
  } // DTOBasic

  // Compare: CommonTableQuery
  public class Compare {
    /// <summary>
    /// Returns true only when GUID, SwitchGUID and MLPPPreemption all match. Strings are compared
    /// ordinally and case-sensitively, null equals null, and a null row argument throws.
    /// </summary>
    public static bool IsMatch(DTOBasic first, DTOBasic second) {
      if (first.GUID != second.GUID)                            return false;
      else if (first.SwitchGUID != second.SwitchGUID)                            return false;
      else if (first.MLPPPreemption != second.MLPPPreemption)                            return false;
      return true;
    } // IsMatch
  } // Compare

  /// <summary>
  /// GetHelper creates a new InstanceTableQuery each time it is called.
  /// </summary>
  public class Query : CommonTableQuery<DTOBasic> {
    public static InstanceTableQuery<DTOBasic,SchemaName> GetHelper() {
      return new InstanceTableQuery<DTOBasic,SchemaName>();
    } // GetHelper
  } // Query
} // Unique.DTO.Table.CiscoMlppPreemption
