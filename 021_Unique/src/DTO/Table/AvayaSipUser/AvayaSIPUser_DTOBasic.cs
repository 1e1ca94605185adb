/*
 * Maps the AvayaSipUser table. SchemaDef and SchemaName give its column names, and DTOBasic holds
 * one row keyed by GUID. Compare.IsMatch decides whether two rows carry identical values.
 * Query.GetHelper hands out a query helper typed to DTOBasic and SchemaName, which is how the
 * column-name methods get used in queries.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using System;
using System.Web.UI;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities;

namespace Unique.DTO.Table.AvayaSipUser
{
  /// <summary>
  /// Values must stay in step with the strings in SchemaName and the Column attributes on DTOBasic,
  /// since each is written out separately.
  /// </summary>
  public class SchemaDef
  {
    public const string TableOrViewName = "AvayaSipUser";
    public const string FdGUID = "GUID";
    public const string FdSIPHandle = "SIP_Handle";
    public const string FdLoginName = "Login_Name";
    public const string FdLastName = "Last_Name";
    public const string FdFirstName = "First_Name";
    public const string FdAvayaUserId = "AvayaUserId";
    public const string FdSwitchGUID = "SwitchGUID";
  }

  /// <summary>
  /// FnSIPHandle() returns "SIP_Handle", and FnSIPHandle(true) returns "AvayaSipUser.SIP_Handle".
  /// </summary>
  public class SchemaName
  {
    public string TableOrViewName()
    {
      return "AvayaSipUser";
    }
    public string FnGUID(bool includeTableName = false)
    {
      string fieldName = "GUID";
      if (includeTableName)
      {
        fieldName = TableOrViewName() + "." + fieldName;
      }
      return fieldName;
    }
    public string FnSIPHandle(bool includeTableName = false)
    {
      string fieldName = "SIP_Handle";
      if (includeTableName)
      {
        fieldName = TableOrViewName() + "." + fieldName;
      }
      return fieldName;
    }
    public string FnLoginName(bool includeTableName = false)
    {
      string fieldName = "Login_Name";
      if (includeTableName)
      {
        fieldName = TableOrViewName() + "." + fieldName;
      }
      return fieldName;
    }
    public string FnLastName(bool includeTableName = false)
    {
      string fieldName = "Last_Name";
      if (includeTableName)
      {
        fieldName = TableOrViewName() + "." + fieldName;
      }
      return fieldName;
    }
    public string FnFirstName(bool includeTableName = false)
    {
      string fieldName = "First_Name";
      if (includeTableName)
      {
        fieldName = TableOrViewName() + "." + fieldName;
      }
      return fieldName;
    }
    public string FnAvayaUserId(bool includeTableName = false)
    {
      string fieldName = "AvayaUserId";
      if (includeTableName)
      {
        fieldName = TableOrViewName() + "." + fieldName;
      }
      return fieldName;
    }
    public string FnSwitchGUID(bool includeTableName = false)
    {
      string fieldName = "SwitchGUID";
      if (includeTableName)
      {
        fieldName = TableOrViewName() + "." + fieldName;
      }
      return fieldName;
    }
  }

  /// <summary>
  /// Both attribute sets name the same column per property, and NPoco maps only the attributed
  /// properties because of ExplicitColumns.
  /// </summary>
  [Serializable]
  [TableOrView("AvayaSipUser")]
  [TableName("AvayaSipUser")]
  [Unique.Lib.NPoco.PrimaryKey("GUID")]
  [ExplicitColumns]
  public class DTOBasic : IDTOBase, GUIDField
  {
    [Unique.Utilities.DTO.Reflection.PrimaryKey()]
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
    [Unique.Lib.NPoco.Column("GUID")]
    public System.Guid GUID { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_Handle")]
    [Unique.Lib.NPoco.Column("SIP_Handle")]
    public string SIPHandle { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Login_Name")]
    [Unique.Lib.NPoco.Column("Login_Name")]
    public string LoginName { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Last_Name")]
    [Unique.Lib.NPoco.Column("Last_Name")]
    public string LastName { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("First_Name")]
    [Unique.Lib.NPoco.Column("First_Name")]
    public string FirstName { get; set; }

    /// <summary>
    /// Nullable int, so null and 0 are different values. Compare.IsMatch treats them as a mismatch.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("AvayaUserId")]
    [Unique.Lib.NPoco.Column("AvayaUserId")]
    public System.Nullable<int> AvayaUserId { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("SwitchGUID")]
    [Unique.Lib.NPoco.Column("SwitchGUID")]
    public System.Guid SwitchGUID { get; set; }
    /// <summary>
    /// Shallow copy through MemberwiseClone. All members are strings or value types, so the copy
    /// shares nothing that can be changed in place.
    /// </summary>
    public DTOBasic Copy()
    {
      return (DTOBasic)MemberwiseClone();
    }
  }

  public class Compare
  {
    /// <summary>
    /// Checks all seven properties in declaration order and returns false at the first difference.
    /// String inequality is ordinal and case-sensitive, so "Smith" and "smith" differ, two nulls
    /// match, and null differs from "". A null argument throws NullReferenceException on the first
    /// property read.
    /// </summary>
    public static bool IsMatch(DTOBasic first, DTOBasic second)
    {
      if (first.GUID != second.GUID)
      {
        return false;
      }
      if (first.SIPHandle != second.SIPHandle)
      {
        return false;
      }
      if (first.LoginName != second.LoginName)
      {
        return false;
      }
      if (first.LastName != second.LastName)
      {
        return false;
      }
      if (first.FirstName != second.FirstName)
      {
        return false;
      }
      if (first.AvayaUserId != second.AvayaUserId)
      {
        return false;
      }
      if (first.SwitchGUID != second.SwitchGUID)
      {
        return false;
      }
      return true;
    }
  }

  /// <summary>
  /// Inherits its general query behaviour from CommonTableQuery&lt;DTOBasic&gt;. GetHelper returns
  /// a new InstanceTableQuery on each call, so helpers share no state through this method.
  /// </summary>
  public class Query : CommonTableQuery<DTOBasic>
  {
    public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
    {
      return new InstanceTableQuery<DTOBasic, SchemaName>();
    }
  }
}
