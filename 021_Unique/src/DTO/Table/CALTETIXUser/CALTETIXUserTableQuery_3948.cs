/*
 * Describes one CALTETIXUser row for two attribute-driven mappers, and gives the table's column
 * names as constants and as instance methods. Each property on DTOBasic has both a
 * Unique.Utilities reflection attribute and an NPoco attribute, and both name the same SQL column.
 * SchemaDef and SchemaName each repeat every column name as a separate literal. Renaming a column
 * therefore means changing both attributes on the property, the SchemaDef constant and the
 * SchemaName method together. SchemaDef's values are compile-time constants. SchemaName returns
 * the same text at run time, optionally prefixed with the table name.
 */
using System;
using System.Data.SqlTypes;

using System.Runtime;

using Unique.CoreBase.Root;

using Unique.CoreBase.Root.DAOCore.DAODataCommand;


using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.CALTETIXUser
{
  /// <summary>
  /// CALTETIXUser row keyed by GUID. SwitchGUID and CALTETIXUserProfileGUID are non-nullable Guid, so every
  /// row holds a value for both.
  /// </summary>
  [Serializable]
  [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("CALTETIXUser")]
  [Unique.Lib.NPoco.TableName("CALTETIXUser")]
  [Unique.Lib.NPoco.PrimaryKey("GUID")]
  [Unique.Lib.NPoco.ExplicitColumns]
  public class DTOBasic : IDTOBase, GUIDField, ISwitchGUIDField
  {
    /// <summary>
    /// GUID is the only property marked as primary key, and it is marked for both mappers.
    /// ExplicitColumns on the class tells NPoco to map only properties that carry a Column
    /// attribute, so a new property without one is never read or written.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute]
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
    [Unique.Lib.NPoco.Column("GUID")]
    public Guid GUID { set; get; }

    /// <summary>
    /// Non-nullable, so a DTOBasic built in code without setting this holds Guid.Empty rather than
    /// null.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("SwitchGUID")]
    [Unique.Lib.NPoco.Column("SwitchGUID")]
    public Guid SwitchGUID { set; get; }

    /// <summary>
    /// The string columns can hold null. Nothing in this class trims them or checks their length.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("CALTETIX_User_Domain_Name")]
    [Unique.Lib.NPoco.Column("CALTETIX_User_Domain_Name")]
    public string CALTETIXUserDomainName { set; get; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("CALTETIX_User_First_Name")]
    [Unique.Lib.NPoco.Column("CALTETIX_User_First_Name")]
    public string CALTETIXUserFirstName { set; get; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("CALTETIX_User_Last_Name")]
    [Unique.Lib.NPoco.Column("CALTETIX_User_Last_Name")]
    public string CALTETIXUserLastName { set; get; }

    /// <summary>
    /// A plain bool, so an instance whose value was never set reads false. There is no separate
    /// null state, unlike CALTETIXUserLicensed below.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("CALTETIX_User_Sync_With_PDC")]
    [Unique.Lib.NPoco.Column("CALTETIX_User_Sync_With_PDC")]
    public bool CALTETIXUserSyncWithPDC { set; get; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("CALTETIX_User_Phonetic_First_Name")]
    [Unique.Lib.NPoco.Column("CALTETIX_User_Phonetic_First_Name")]
    public string CALTETIXUserPhoneticFirstName { set; get; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("CALTETIX_User_Phonetic_Last_Name")]
    [Unique.Lib.NPoco.Column("CALTETIX_User_Phonetic_Last_Name")]
    public string CALTETIXUserPhoneticLastName { set; get; }

    /// <summary>
    /// Unlike the CALTETIX_User_ columns, this column name has no underscores, so it is identical to the
    /// property name.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("CALTETIXUserProfileGUID")]
    [Unique.Lib.NPoco.Column("CALTETIXUserProfileGUID")]
    public Guid CALTETIXUserProfileGUID { set; get; }

    /// <summary>
    /// Also a plain bool that defaults to false, so "not set" and "not an administrator" look the
    /// same in code.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("CALTETIX_User_Administrator")]
    [Unique.Lib.NPoco.Column("CALTETIX_User_Administrator")]
    public bool CALTETIXUserAdministrator { set; get; }

    /// <summary>
    /// bool? has three states: true, false and null. A null column value reaches code as null
    /// rather than false, and callers must handle it, for example with GetValueOrDefault().
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("CALTETIX_User_Licensed")]
    [Unique.Lib.NPoco.Column("CALTETIX_User_Licensed")]
    public bool? CALTETIXUserLicensed { set; get; }

    /// <summary>
    /// Same three-state bool? as CALTETIXUserLicensed. Null is kept distinct from false.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("CALTETIX_User_Licensed_Mailbox_User")]
    [Unique.Lib.NPoco.Column("CALTETIX_User_Licensed_Mailbox_User")]
    public bool? CALTETIXUserLicensedMailboxUser { set; get; }
    /// <summary>
    /// MemberwiseClone makes a shallow copy into a new object. Every property here is a Guid, a
    /// bool, a bool? or an immutable string, so setting a property on the copy leaves the original
    /// unchanged.
    /// </summary>
    public DTOBasic Copy()
    {
      return (DTOBasic) this.MemberwiseClone();
    }
}
  /// <summary>
  /// Use these constants where a compile-time value is required, such as attribute arguments or
  /// switch cases, which SchemaName's methods cannot fill. The values are SQL column names, with
  /// their underscores, not property names.
  /// </summary>
  public class SchemaDef
  {
    public const string TableOrViewName = "CALTETIXUser";
    
    public const string FdGUID = "GUID";
    public const string FdSwitchGUID = "SwitchGUID";
    public const string FdCALTETIXUserDomainName = "CALTETIX_User_Domain_Name";
    public const string FdCALTETIXUserFirstName = "CALTETIX_User_First_Name";
    public const string FdCALTETIXUserLastName = "CALTETIX_User_Last_Name";
    public const string FdCALTETIXUserSyncWithPDC = "CALTETIX_User_Sync_With_PDC";
    public const string FdCALTETIXUserPhoneticFirstName = "CALTETIX_User_Phonetic_First_Name";
    public const string FdCALTETIXUserPhoneticLastName = "CALTETIX_User_Phonetic_Last_Name";
    public const string FdCALTETIXUserProfileGUID = "CALTETIXUserProfileGUID";
    public const string FdCALTETIXUserAdministrator = "CALTETIX_User_Administrator";
    public const string FdCALTETIXUserLicensed = "CALTETIX_User_Licensed";
    public const string FdCALTETIXUserLicensedMailboxUser = "CALTETIX_User_Licensed_Mailbox_User";
}
  /// <summary>
  /// Instance form of the column names. Method names drop the underscores, so take SQL from the
  /// return values. E.g. FnCALTETIXUserSyncWithPDC(true) returns "CALTETIXUser.CALTETIX_User_Sync_With_PDC".
  /// </summary>
  public class SchemaName
  {
    /// <summary>
    /// Returns the same literal that every Fn method below prepends. If the table is renamed, this
    /// method and each prefix must change together.
    /// </summary>
    public string TableOrViewName()
    {
      return "CALTETIXUser";
    }

    /// <summary>
    /// includeTableName defaults to false. FnGUID() returns "GUID" and FnGUID(true) returns
    /// "CALTETIXUser.GUID".
    /// </summary>
    public string FnGUID(bool includeTableName = false)
    {
      string key = "GUID";
      
      if (includeTableName)
      {
        key = "CALTETIXUser" + "." + key;
      }

      return key;
    }

    /// <summary>
    /// Follows the same pattern. FnSwitchGUID(true) returns "CALTETIXUser.SwitchGUID".
    /// </summary>
    public string FnSwitchGUID(bool includeTableName = false)
    {
      string key = "SwitchGUID";
      
      if (includeTableName)
      {
        key = "CALTETIXUser" + "." + key;
      }

      return key;
    }

    public string FnCALTETIXUserDomainName(bool includeTableName = false)
    {
      string key = "CALTETIX_User_Domain_Name";
      
      if (includeTableName)
      {
        key = "CALTETIXUser" + "." + key;
      }

      return key;
    }

    public string FnCALTETIXUserFirstName(bool includeTableName = false)
    {
      string key = "CALTETIX_User_First_Name";
      
      if (includeTableName)
      {
        key = "CALTETIXUser" + "." + key;
      }

      return key;
    }

    public string FnCALTETIXUserLastName(bool includeTableName = false)
    {
      string key = "CALTETIX_User_Last_Name";
      
      if (includeTableName)
      {
        key = "CALTETIXUser" + "." + key;
      }

      return key;
    }

    /// <summary>
    /// The method name has "PDC" in capitals and no underscores. The returned column is
    /// "CALTETIX_User_Sync_With_PDC".
    /// </summary>
    public string FnCALTETIXUserSyncWithPDC(bool includeTableName = false)
    {
      string key = "CALTETIX_User_Sync_With_PDC";
      
      if (includeTableName)
      {
        key = "CALTETIXUser" + "." + key;
      }

      return key;
    }

    public string FnCALTETIXUserPhoneticFirstName(bool includeTableName = false)
    {
      string key = "CALTETIX_User_Phonetic_First_Name";
      
      if (includeTableName)
      {
        key = "CALTETIXUser" + "." + key;
      }

      return key;
    }

    public string FnCALTETIXUserPhoneticLastName(bool includeTableName = false)
    {
      string key = "CALTETIX_User_Phonetic_Last_Name";
      
      if (includeTableName)
      {
        key = "CALTETIXUser" + "." + key;
      }

      return key;
    }

    public string FnCALTETIXUserProfileGUID(bool includeTableName = false)
    {
      // The only key here without underscores, so the plain and table-qualified forms are
      // "CALTETIXUserProfileGUID" and "CALTETIXUser.CALTETIXUserProfileGUID".
      string key = "CALTETIXUserProfileGUID";
      
      if (includeTableName)
      {
        key = "CALTETIXUser" + "." + key;
      }

      return key;
    }

    public string FnCALTETIXUserAdministrator(bool includeTableName = false)
    {
      string key = "CALTETIX_User_Administrator";
      
      if (includeTableName)
      {
        key = "CALTETIXUser" + "." + key;
      }

      return key;
    }

    public string FnCALTETIXUserLicensed(bool includeTableName = false)
    {
      string key = "CALTETIX_User_Licensed";
      
      if (includeTableName)
      {
        key = "CALTETIXUser" + "." + key;
      }

      return key;
    }

    /// <summary>
    /// This is the last name method, and it matches the last SchemaDef constant,
    /// FdCALTETIXUserLicensedMailboxUser. A new column needs an entry in both classes.
    /// </summary>
    public string FnCALTETIXUserLicensedMailboxUser(bool includeTableName = false)
    {
      string key = "CALTETIX_User_Licensed_Mailbox_User";
      
      if (includeTableName)
      {
        key = "CALTETIXUser" + "." + key;
      }

      return key;
    }
}
}
