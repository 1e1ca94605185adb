/*
 * Maps the Cisco_MLPP_Indication table, whose rows carry a GUID key, a SwitchGUID and an
 * MLPP_Indication string. SchemaDef and SchemaName both supply the table and column names:
 * SchemaDef as constants, SchemaName as methods with an optional table prefix. DTOBasic is the
 * mapped row, Compare decides whether two rows agree on every column, and Query.GetHelper ties
 * DTOBasic to SchemaName in an InstanceTableQuery. The literal "Cisco_MLPP_Indication" appears in
 * all three name sources plus the attributes, and they must stay identical.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using System.ComponentModel.DataAnnotations;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.CiscoMlppIndication {
  // For: CiscoMlppIndication
  // ▬▬▬▬▬▬▬▬▬▬
  /// <summary>
  /// Database table/view/function field names
  /// </summary>
  public class SchemaDef {
    // Table/View/Function name
    public const string TableOrViewName = "Cisco_MLPP_Indication";

    // Fields in the Database
    public const string FdGUID = "GUID";
    public const string FdSwitchGUID = "SwitchGUID";
    public const string FdMLPPIndication = "MLPP_Indication";
  } // SchemaDef

  /// <summary>
  /// Table/View Entity
  /// </summary>
  public class SchemaName {
    public string TableOrViewName() {
      return @"Cisco_MLPP_Indication";
    } // TableOrViewName
    /// <summary>
    /// Without an argument this returns "GUID"; FnGUID(true) returns "Cisco_MLPP_Indication.GUID".
    /// </summary>
    public string FnGUID(bool includeTableName = false) {
      string output = "GUID";
      if (includeTableName) {output = @"Cisco_MLPP_Indication." + output;}
      return output;
    } // FnGUID
    /// <summary>
    /// FnSwitchGUID(true) yields "Cisco_MLPP_Indication.SwitchGUID", built by plain string
    /// concatenation with no quoting.
    /// </summary>
    public string FnSwitchGUID(bool includeTableName = false) {
      string output = "SwitchGUID";
      if (includeTableName) {output = @"Cisco_MLPP_Indication." + output;}
      return output;
    } // FnSwitchGUID
    /// <summary>
    /// With true, this gives "Cisco_MLPP_Indication.MLPP_Indication"; qualifying the name avoids
    /// ambiguity in a join.
    /// </summary>
    public string FnMLPPIndication(bool includeTableName = false) {
      string output = "MLPP_Indication";
      if (includeTableName) {output = @"Cisco_MLPP_Indication." + output;}
      return output;
    } // FnMLPPIndication
  } // SchemaName

  /// <summary>
  /// The primary key is named twice: in Unique.Lib.NPoco.PrimaryKey("GUID") on the class and in the
  /// Reflection PrimaryKey attribute on the property, so both must change together. Copy clones
  /// shallowly; all fields are Guid or string, so nothing mutable is shared.
  /// </summary>
  [Serializable]
  [TableOrViewAttribute("Cisco_MLPP_Indication")] [TableName("Cisco_MLPP_Indication")] [Unique.Lib.NPoco.PrimaryKey("GUID")] [ExplicitColumns]
  public class DTOBasic : IDTOBase,GUIDField {
    // Primary Key:
    [Unique.Utilities.DTO.Reflection.PrimaryKey]
    [Unique.Utilities.DTO.Reflection.Column("GUID")] [Unique.Lib.NPoco.Column("GUID")] public Guid GUID {get; set;}

    [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")] [Unique.Lib.NPoco.Column("SwitchGUID")] public Guid SwitchGUID {get; set;}

    [Unique.Utilities.DTO.Reflection.Column("MLPP_Indication")] [Unique.Lib.NPoco.Column("MLPP_Indication")] public string MLPPIndication {get; set;}

    // Copy the values
    public DTOBasic Copy () {return (DTOBasic)MemberwiseClone();} // clone a new object
  } // DTOBasic

  // Compare: CommonTableQuery
  public class Compare {
    /// <summary>
    /// Stops at the first differing column, in the order GUID, SwitchGUID, MLPPIndication. A
    /// case-only difference in MLPPIndication, such as "A" against "a", counts as a mismatch.
    /// Passing null for either row throws.
    /// </summary>
    public static bool IsMatch(DTOBasic first, DTOBasic second) {
      if (first.GUID != second.GUID)                            return false;
      else if (first.SwitchGUID != second.SwitchGUID)                            return false;
      else if (first.MLPPIndication != second.MLPPIndication)                            return false;
      return true;
    } // IsMatch
  } // Compare

  /// <summary>
  /// Each GetHelper call returns a new helper instance.
  /// </summary>
  public class Query : CommonTableQuery<DTOBasic> {
    public static InstanceTableQuery<DTOBasic,SchemaName> GetHelper() {
      return new InstanceTableQuery<DTOBasic,SchemaName>();
    } // GetHelper
  } // Query
} // Unique.DTO.Table.CiscoMlppIndication
