/*
 * Maps the CiscoPhoneTemplate table, whose rows hold a GUID key, a Phone_Template_Name string and
 * a SwitchGuid column spelled with lowercase "uid". SchemaDef supplies the names as constants, and
 * SchemaName supplies them as methods with an optional "CiscoPhoneTemplate." prefix. DTOBasic is
 * the mapped row, Compare checks all three columns, and Query.GetHelper couples DTOBasic with
 * SchemaName in an InstanceTableQuery.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using System.ComponentModel.DataAnnotations;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.CiscoPhoneTemplate {
  // For: CiscoPhoneTemplate
  // ▬▬▬▬▬▬▬▬▬▬
  /// <summary>
  /// Database table/view/function field names
  /// </summary>
  public class SchemaDef {
    // Table/View/Function name
    public const string TableOrViewName = "CiscoPhoneTemplate";

    // Fields in the Database
    public const string FdGUID = "GUID";
    public const string FdPhoneTemplateName = "Phone_Template_Name";
    public const string FdSwitchGuid = "SwitchGuid";
  } // SchemaDef

  /// <summary>
  /// Table/View Entity
  /// </summary>
  public class SchemaName {
    public string TableOrViewName() {
      return @"CiscoPhoneTemplate";
    } // TableOrViewName
    /// <summary>
    /// Plain call gives "GUID"; FnGUID(true) gives "CiscoPhoneTemplate.GUID".
    /// </summary>
    public string FnGUID(bool includeTableName = false) {
      string output = "GUID";
      if (includeTableName) {output = @"CiscoPhoneTemplate." + output;}
      return output;
    } // FnGUID
    /// <summary>
    /// With true this yields "CiscoPhoneTemplate.Phone_Template_Name"; SQL must use this
    /// underscored name, not the property name.
    /// </summary>
    public string FnPhoneTemplateName(bool includeTableName = false) {
      string output = "Phone_Template_Name";
      if (includeTableName) {output = @"CiscoPhoneTemplate." + output;}
      return output;
    } // FnPhoneTemplateName
    public string FnSwitchGuid(bool includeTableName = false) {
      string output = "SwitchGuid";
      if (includeTableName) {output = @"CiscoPhoneTemplate." + output;}
      return output;
    } // FnSwitchGuid
  } // SchemaName

  /// <summary>
  /// Both Column attributes on each property must name the same column, because ExplicitColumns
  /// skips unattributed properties. Copy's MemberwiseClone gives an independent row, since Guids
  /// are values and strings are immutable.
  /// </summary>
  [Serializable]
  [TableOrViewAttribute("CiscoPhoneTemplate")] [TableName("CiscoPhoneTemplate")] [Unique.Lib.NPoco.PrimaryKey("GUID")] [ExplicitColumns]
  public class DTOBasic : IDTOBase,GUIDField {
    // Primary Key:
    [Unique.Utilities.DTO.Reflection.PrimaryKey]
    [Unique.Utilities.DTO.Reflection.Column("GUID")] [Unique.Lib.NPoco.Column("GUID")] public Guid GUID {get; set;}

    [Unique.Utilities.DTO.Reflection.Column("Phone_Template_Name")] [Unique.Lib.NPoco.Column("Phone_Template_Name")] public string PhoneTemplateName {get; set;}

    [Unique.Utilities.DTO.Reflection.Column("SwitchGuid")] [Unique.Lib.NPoco.Column("SwitchGuid")] public Guid SwitchGuid {get; set;}

    // Copy the values
    public DTOBasic Copy () {return (DTOBasic)MemberwiseClone();} // clone a new object
  } // DTOBasic

  // Compare: CommonTableQuery
  public class Compare {
    /// <summary>
    /// Returns false at the first mismatch among GUID, PhoneTemplateName and SwitchGuid. "Default"
    /// and "default" differ, null names are equal, and a null argument throws.
    /// </summary>
    public static bool IsMatch(DTOBasic first, DTOBasic second) {
      if (first.GUID != second.GUID)                            return false;
      else if (first.PhoneTemplateName != second.PhoneTemplateName)          return false;
      else if (first.SwitchGuid != second.SwitchGuid)                            return false;
      return true;
    } // IsMatch
  } // Compare

  /// <summary>
  /// GetHelper creates a new helper on every call.
  /// </summary>
  public class Query : CommonTableQuery<DTOBasic> {
    public static InstanceTableQuery<DTOBasic,SchemaName> GetHelper() {
      return new InstanceTableQuery<DTOBasic,SchemaName>();
    } // GetHelper
  } // Query
} // Unique.DTO.Table.CiscoPhoneTemplate
