/*
 * Maps the CiscoOwnerUserId table, which has six columns: a GUID key, a SwitchGUID, and four
 * strings named Owner_User_Id, CucmGuidString, FirstName and LastName. SchemaDef and SchemaName
 * give the table and column names, the latter with an optional table prefix. DTOBasic carries a
 * row via paired column attributes. Compare requires all six columns to agree, and Query.GetHelper
 * pairs DTOBasic with SchemaName. Adding a column means touching SchemaDef, SchemaName, DTOBasic
 * and Compare together, or rows that differ in the new column will still compare as equal.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using System.ComponentModel.DataAnnotations;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.CiscoOwnerUserId {
  // For: CiscoOwnerUserId
  // ▬▬▬▬▬▬▬▬▬▬
  /// <summary>
  /// Database table/view/function field names
  /// </summary>
  public class SchemaDef {
    // Table/View/Function name
    public const string TableOrViewName = "CiscoOwnerUserId";

    // Fields in the Database
    public const string FdGUID = "GUID";
    public const string FdSwitchGUID = "SwitchGUID";
    public const string FdOwnerUserId = "Owner_User_Id";
    public const string FdCucmGuidString = "CucmGuidString";
    public const string FdFirstName = "FirstName";
    public const string FdLastName = "LastName";
  } // SchemaDef

  /// <summary>
  /// Table/View Entity
  /// </summary>
  public class SchemaName {
    public string TableOrViewName() {
      return @"CiscoOwnerUserId";
    } // TableOrViewName
    /// <summary>
    /// Returns "GUID"; FnGUID(true) returns "CiscoOwnerUserId.GUID".
    /// </summary>
    public string FnGUID(bool includeTableName = false) {
      string output = "GUID";
      if (includeTableName) {output = @"CiscoOwnerUserId." + output;}
      return output;
    } // FnGUID
    public string FnSwitchGUID(bool includeTableName = false) {
      string output = "SwitchGUID";
      if (includeTableName) {output = @"CiscoOwnerUserId." + output;}
      return output;
    } // FnSwitchGUID
    /// <summary>
    /// With true this produces "CiscoOwnerUserId.Owner_User_Id"; the column name uses underscores,
    /// unlike CucmGuidString, FirstName and LastName.
    /// </summary>
    public string FnOwnerUserId(bool includeTableName = false) {
      string output = "Owner_User_Id";
      if (includeTableName) {output = @"CiscoOwnerUserId." + output;}
      return output;
    } // FnOwnerUserId
    /// <summary>
    /// Despite its name, this column is mapped to a string property, not a Guid, so it is compared
    /// and stored as text.
    /// </summary>
    public string FnCucmGuidString(bool includeTableName = false) {
      string output = "CucmGuidString";
      if (includeTableName) {output = @"CiscoOwnerUserId." + output;}
      return output;
    } // FnCucmGuidString
    public string FnFirstName(bool includeTableName = false) {
      string output = "FirstName";
      if (includeTableName) {output = @"CiscoOwnerUserId." + output;}
      return output;
    } // FnFirstName
    public string FnLastName(bool includeTableName = false) {
      string output = "LastName";
      if (includeTableName) {output = @"CiscoOwnerUserId." + output;}
      return output;
    } // FnLastName
  } // SchemaName

  /// <summary>
  /// Four of the six properties are strings and may be null after a read or when left unset; Copy's
  /// MemberwiseClone shares those immutable strings and copies the Guids. Each property needs
  /// matching names in both Column attributes, since ExplicitColumns maps only attributed
  /// properties.
  /// </summary>
  [Serializable]
  [TableOrViewAttribute("CiscoOwnerUserId")] [TableName("CiscoOwnerUserId")] [Unique.Lib.NPoco.PrimaryKey("GUID")] [ExplicitColumns]
  public class DTOBasic : IDTOBase,GUIDField {
    // Primary Key:
    [Unique.Utilities.DTO.Reflection.PrimaryKey]
    [Unique.Utilities.DTO.Reflection.Column("GUID")] [Unique.Lib.NPoco.Column("GUID")] public Guid GUID {get; set;}

    [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")] [Unique.Lib.NPoco.Column("SwitchGUID")] public Guid SwitchGUID {get; set;}

    [Unique.Utilities.DTO.Reflection.Column("Owner_User_Id")] [Unique.Lib.NPoco.Column("Owner_User_Id")] public string OwnerUserId {get; set;}

    /// <summary>
    /// Kept as a string, so two values naming the same identifier in different letter case or
    /// formatting count as different in Compare.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column("CucmGuidString")] [Unique.Lib.NPoco.Column("CucmGuidString")] public string CucmGuidString {get; set;}

    [Unique.Utilities.DTO.Reflection.Column("FirstName")] [Unique.Lib.NPoco.Column("FirstName")] public string FirstName {get; set;}

    [Unique.Utilities.DTO.Reflection.Column("LastName")] [Unique.Lib.NPoco.Column("LastName")] public string LastName {get; set;}

    // Copy the values
    public DTOBasic Copy () {return (DTOBasic)MemberwiseClone();} // clone a new object
  } // DTOBasic

  // Compare: CommonTableQuery
  public class Compare {
    /// <summary>
    /// Walks GUID, SwitchGUID, OwnerUserId, CucmGuidString, FirstName and LastName, and returns
    /// false at the first difference. For example, rows differing only in FirstName casing, "Ann"
    /// against "ann", do not match. Null strings equal each other, and a null row throws
    /// NullReferenceException.
    /// </summary>
    public static bool IsMatch(DTOBasic first, DTOBasic second) {
      if (first.GUID != second.GUID)                            return false;
      else if (first.SwitchGUID != second.SwitchGUID)                            return false;
      else if (first.OwnerUserId != second.OwnerUserId)                            return false;
      else if (first.CucmGuidString != second.CucmGuidString)                            return false;
      else if (first.FirstName != second.FirstName)                            return false;
      else if (first.LastName != second.LastName)                            return false;
      return true;
    } // IsMatch
  } // Compare

  /// <summary>
  /// A new helper is created every time GetHelper runs.
  /// </summary>
  public class Query : CommonTableQuery<DTOBasic> {
    public static InstanceTableQuery<DTOBasic,SchemaName> GetHelper() {
      return new InstanceTableQuery<DTOBasic,SchemaName>();
    } // GetHelper
  } // Query
} // Unique.DTO.Table.CiscoOwnerUserId
