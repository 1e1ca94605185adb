/*
 * Maps the CiscoPhoneModel table, whose rows hold a GUID key, a Phone_Model_Name string and a
 * SwitchGuid. The name column comes before the switch column here, and the switch column is
 * spelled SwitchGuid rather than SwitchGUID, so code shared with sibling tables cannot assume one
 * spelling. SchemaDef and SchemaName give the names, and DTOBasic holds a row. Compare and
 * Query.GetHelper work as in the other table mappings.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using System.ComponentModel.DataAnnotations;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.CiscoPhoneModel {
  // For: CiscoPhoneModel
  // ▬▬▬▬▬▬▬▬▬▬
  /// <summary>
  /// Database table/view/function field names
  /// </summary>
  public class SchemaDef {
    // Table/View/Function name
    public const string TableOrViewName = "CiscoPhoneModel";

    // Fields in the Database
    public const string FdGUID = "GUID";
    public const string FdPhoneModelName = "Phone_Model_Name";
    public const string FdSwitchGuid = "SwitchGuid";
  } // SchemaDef

  /// <summary>
  /// Table/View Entity
  /// </summary>
  public class SchemaName {
    public string TableOrViewName() {
      return @"CiscoPhoneModel";
    } // TableOrViewName
    /// <summary>
    /// Returns "GUID", or "CiscoPhoneModel.GUID" when includeTableName is true.
    /// </summary>
    public string FnGUID(bool includeTableName = false) {
      string output = "GUID";
      if (includeTableName) {output = @"CiscoPhoneModel." + output;}
      return output;
    } // FnGUID
    public string FnPhoneModelName(bool includeTableName = false) {
      string output = "Phone_Model_Name";
      if (includeTableName) {output = @"CiscoPhoneModel." + output;}
      return output;
    } // FnPhoneModelName
    /// <summary>
    /// The column is "SwitchGuid", mixed case; FnSwitchGuid(true) gives
    /// "CiscoPhoneModel.SwitchGuid".
    /// </summary>
    public string FnSwitchGuid(bool includeTableName = false) {
      string output = "SwitchGuid";
      if (includeTableName) {output = @"CiscoPhoneModel." + output;}
      return output;
    } // FnSwitchGuid
  } // SchemaName

  /// <summary>
  /// ExplicitColumns maps only the attributed properties, so both Column attributes must carry the
  /// exact column name, including the SwitchGuid casing. Copy clones shallowly, which is enough for
  /// Guid and string fields.
  /// </summary>
  [Serializable]
  [TableOrViewAttribute("CiscoPhoneModel")] [TableName("CiscoPhoneModel")] [Unique.Lib.NPoco.PrimaryKey("GUID")] [ExplicitColumns]
  public class DTOBasic : IDTOBase,GUIDField {
    // Primary Key:
    [Unique.Utilities.DTO.Reflection.PrimaryKey]
    [Unique.Utilities.DTO.Reflection.Column("GUID")] [Unique.Lib.NPoco.Column("GUID")] public Guid GUID {get; set;}

    [Unique.Utilities.DTO.Reflection.Column("Phone_Model_Name")] [Unique.Lib.NPoco.Column("Phone_Model_Name")] public string PhoneModelName {get; set;}

    [Unique.Utilities.DTO.Reflection.Column("SwitchGuid")] [Unique.Lib.NPoco.Column("SwitchGuid")] public Guid SwitchGuid {get; set;}

    // Copy the values
    public DTOBasic Copy () {return (DTOBasic)MemberwiseClone();} // clone a new object
  } // DTOBasic

  // Compare: CommonTableQuery
  public class Compare {
    /// <summary>
    /// Compares GUID, then PhoneModelName, then SwitchGuid, and returns false at the first
    /// difference. The model name is compared ordinally and case-sensitively, and a null row
    /// throws.
    /// </summary>
    public static bool IsMatch(DTOBasic first, DTOBasic second) {
      if (first.GUID != second.GUID)                            return false;
      else if (first.PhoneModelName != second.PhoneModelName)          return false;
      else if (first.SwitchGuid != second.SwitchGuid)                            return false;
      return true;
    } // IsMatch
  } // Compare

  /// <summary>
  /// Each GetHelper call yields a new InstanceTableQuery.
  /// </summary>
  public class Query : CommonTableQuery<DTOBasic> {
    public static InstanceTableQuery<DTOBasic,SchemaName> GetHelper() {
      return new InstanceTableQuery<DTOBasic,SchemaName>();
    } // GetHelper
  } // Query
} // Unique.DTO.Table.CiscoPhoneModel
