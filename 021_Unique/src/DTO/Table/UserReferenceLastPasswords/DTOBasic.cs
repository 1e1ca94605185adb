/*
 * Maps the UserReferenceLastPasswords table, whose rows pair a user reference GUID and a change
 * date with a stored password string and salt string. Unlike the GUID-keyed tables, a row is
 * identified by these two columns together, so the class does not implement GUIDField and has no
 * GUID property.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.UserReferenceLastPasswords
{
  #region DBQueryTable

  public class SchemaDef
  {
  public const string TableOrViewName = "UserReferenceLastPasswords";

  public const string FdUserReferenceGUID = "UserReferenceGUID";
  public const string FdChangeDate = "ChangeDate";
  public const string FdPassword = "Password";
  public const string FdRandomSaltValue = "RandomSaltValue";
  }

  public class SchemaName
  {
    public string TableOrViewName()
    {
      return "UserReferenceLastPasswords";
    }
    
    /// <summary>
    /// FnUserReferenceGUID(true) yields "UserReferenceLastPasswords.UserReferenceGUID"; the other
    /// methods add the prefix the same way.
    /// </summary>
    public string FnUserReferenceGUID(bool includeTableName = false)
      {
        string result = "UserReferenceGUID";
        if (includeTableName)
        {
          result = TableOrViewName() + "." + result;
        }

        return result;
      }
    public string FnChangeDate(bool includeTableName = false)
      {
        string result = "ChangeDate";
        if (includeTableName)
        {
          result = TableOrViewName() + "." + result;
        }

        return result;
      }
    public string FnPassword(bool includeTableName = false)
      {
        string result = "Password";
        if (includeTableName)
        {
          result = TableOrViewName() + "." + result;
        }

        return result;
      }
    public string FnRandomSaltValue(bool includeTableName = false)
      {
        string result = "RandomSaltValue";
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
  /// The NPoco key lists both columns in one comma-separated string, ChangeDate first, while the
  /// Reflection attributes mark each key property separately; the two declarations have to name the
  /// same pair.
  /// </summary>
  [System.SerializableAttribute()]
  [TableOrViewAttribute("UserReferenceLastPasswords")]
  [TableName("UserReferenceLastPasswords")]
  [Unique.Lib.NPoco.PrimaryKey("ChangeDate,UserReferenceGUID")]
  [ExplicitColumns()]
  public class DTOBasic : IDTOBase
  {


    /// <summary>
    /// Two entries for the same user are told apart only by ChangeDate, so two entries with equal
    /// ticks would share a key.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.PrimaryKey()]
    [Unique.Utilities.DTO.Reflection.Column("UserReferenceGUID")]
    [Unique.Lib.NPoco.Column("UserReferenceGUID")]
    public System.Guid UserReferenceGUID {get; set;}


    [Unique.Utilities.DTO.Reflection.PrimaryKey()]
    [Unique.Utilities.DTO.Reflection.Column("ChangeDate")]
    [Unique.Lib.NPoco.Column("ChangeDate")]
    public DateTime ChangeDate {get; set;}


    [Unique.Utilities.DTO.Reflection.Column("Password")]
    [Unique.Lib.NPoco.Column("Password")]
    public string Password {get; set;}


    [Unique.Utilities.DTO.Reflection.Column("RandomSaltValue")]
    [Unique.Lib.NPoco.Column("RandomSaltValue")]
    public string RandomSaltValue {get; set;}
    
	/// <summary>
	/// Shallow copy; the strings are shared but immutable, so the copy can be edited independently.
	/// </summary>
	public DTOBasic Copy()
    {
      return (DTOBasic)this.MemberwiseClone();
    }

  }

  #endregion
}
