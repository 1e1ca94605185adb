/*
 * Describes the UserMaintenanceRequest table three ways that must stay in step: constant column
 * names, methods that return those names with an optional table prefix, and an attribute-mapped
 * record class whose properties carry the row values. Renaming a column means changing the
 * constant, the matching Fn method, both Column attributes on the property, and the matching check
 * in Compare.IsMatch.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.UserMaintenanceRequest
{
  #region DBQueryTable

  /// <summary>
  /// Compile-time constants, so they can appear in attribute arguments and switch cases where a
  /// method call is not allowed.
  /// </summary>
  public class SchemaDef
  {
  public const string TableOrViewName = "UserMaintenanceRequest";

  public const string FdGUID = "GUID";
  public const string FdUserLoginGUID = "UserLoginGUID";
  public const string FdRequestDateTime = "RequestDateTime";
  public const string FdEmailSentDateTime = "EmailSentDateTime";
  public const string FdCompletedDateTime = "CompletedDateTime";
  public const string FdMaintenanceOperationID = "MaintenanceOperationID";
  }

  public class SchemaName
  {
    public string TableOrViewName()
    {
      return "UserMaintenanceRequest";
    }
    
    /// <summary>
    /// Each Fn method returns the bare column name, or prefixes the table when includeTableName is
    /// true, e.g. FnGUID(true) gives "UserMaintenanceRequest.GUID"; nothing is quoted or escaped.
    /// </summary>
    public string FnGUID(bool includeTableName = false)
      {
        string result = "GUID";
        if (includeTableName)
        {
          result = TableOrViewName() + "." + result;
        }

        return result;
      }
    public string FnUserLoginGUID(bool includeTableName = false)
      {
        string result = "UserLoginGUID";
        if (includeTableName)
        {
          result = TableOrViewName() + "." + result;
        }

        return result;
      }
    public string FnRequestDateTime(bool includeTableName = false)
      {
        string result = "RequestDateTime";
        if (includeTableName)
        {
          result = TableOrViewName() + "." + result;
        }

        return result;
      }
    public string FnEmailSentDateTime(bool includeTableName = false)
      {
        string result = "EmailSentDateTime";
        if (includeTableName)
        {
          result = TableOrViewName() + "." + result;
        }

        return result;
      }
    public string FnCompletedDateTime(bool includeTableName = false)
      {
        string result = "CompletedDateTime";
        if (includeTableName)
        {
          result = TableOrViewName() + "." + result;
        }

        return result;
      }
    public string FnMaintenanceOperationID(bool includeTableName = false)
      {
        string result = "MaintenanceOperationID";
        if (includeTableName)
        {
          result = TableOrViewName() + "." + result;
        }

        return result;
      }
  }

  #endregion

  #region DTOMainTable

  /// <summary>
  /// The table-level attributes name the table and its single key column GUID; the Reflection and
  /// NPoco Column attributes on each property repeat the same string and must agree.
  /// </summary>
  [System.SerializableAttribute()]
  [TableOrViewAttribute("UserMaintenanceRequest")]
  [TableName("UserMaintenanceRequest")]
  [Unique.Lib.NPoco.PrimaryKey("GUID")]
  [ExplicitColumns()]
  public class DTOBasic : IDTOBase, GUIDField
  {

    /// <summary>
    /// A new instance holds Guid.Empty here; this class never generates a key value.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.PrimaryKey()]
    [Unique.Utilities.DTO.Reflection.Column("GUID")]
    [Unique.Lib.NPoco.Column("GUID")]
    public System.Guid GUID { get; set; }


    [Unique.Utilities.DTO.Reflection.Column("UserLoginGUID")]
    [Unique.Lib.NPoco.Column("UserLoginGUID")]
    public System.Guid UserLoginGUID { get; set; }


    [Unique.Utilities.DTO.Reflection.Column("RequestDateTime")]
    [Unique.Lib.NPoco.Column("RequestDateTime")]
    public DateTime RequestDateTime { get; set; }


    /// <summary>
    /// Nullable, unlike RequestDateTime, so it can hold no value at all; RequestDateTime on a new
    /// instance defaults to DateTime.MinValue.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column("EmailSentDateTime")]
    [Unique.Lib.NPoco.Column("EmailSentDateTime")]
    public System.Nullable<DateTime> EmailSentDateTime { get; set; }


    [Unique.Utilities.DTO.Reflection.Column("CompletedDateTime")]
    [Unique.Lib.NPoco.Column("CompletedDateTime")]
    public System.Nullable<DateTime> CompletedDateTime { get; set; }


    [Unique.Utilities.DTO.Reflection.Column("MaintenanceOperationID")]
    [Unique.Lib.NPoco.Column("MaintenanceOperationID")]
    public int MaintenanceOperationID { get; set; }
    
	/// <summary>
	/// MemberwiseClone makes a shallow copy, and every field here is a value type, so the copy
	/// shares no mutable state with the original.
	/// </summary>
	public DTOBasic Copy()
    {
      return (DTOBasic)this.MemberwiseClone();
    }

  }

  #endregion
}
