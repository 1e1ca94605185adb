/*
 * Maps the UserProfileAssoc table, which links a user GUID to a profile GUID with an integer
 * precedence level, through column-name constants, name-returning methods and an attribute-mapped
 * record. Each column string is repeated in SchemaDef, SchemaName and both Column attributes, so
 * all of them must change together.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.UserProfileAssoc
{
  #region DBQueryTable

  public class SchemaDef
  {
  public const string TableOrViewName = "UserProfileAssoc";

  public const string FdGUID = "GUID";
  public const string FdProfileGUID = "ProfileGUID";
  public const string FdUserGUID = "UserGUID";
  public const string FdPrecedenceLevel = "PrecedenceLevel";
  }

  public class SchemaName
  {
    public string TableOrViewName()
    {
      return "UserProfileAssoc";
    }
    
    /// <summary>
    /// Returns "GUID", or "UserProfileAssoc.GUID" when includeTableName is true; the other Fn
    /// methods follow the same pattern.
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
    public string FnProfileGUID(bool includeTableName = false)
      {
        string result = "ProfileGUID";
        if (includeTableName)
        {
          result = TableOrViewName() + "." + result;
        }

        return result;
      }
    public string FnUserGUID(bool includeTableName = false)
      {
        string result = "UserGUID";
        if (includeTableName)
        {
          result = TableOrViewName() + "." + result;
        }

        return result;
      }
    public string FnPrecedenceLevel(bool includeTableName = false)
      {
        string result = "PrecedenceLevel";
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
  /// Keyed by the single GUID column, and it implements GUIDField as the other GUID-keyed tables
  /// do.
  /// </summary>
  [System.SerializableAttribute()]
  [TableOrViewAttribute("UserProfileAssoc")]
  [TableName("UserProfileAssoc")]
  [Unique.Lib.NPoco.PrimaryKey("GUID")]
  [ExplicitColumns()]
  public class DTOBasic : IDTOBase, GUIDField
  {

    [Unique.Utilities.DTO.Reflection.PrimaryKey()]
    [Unique.Utilities.DTO.Reflection.Column("GUID")]
    [Unique.Lib.NPoco.Column("GUID")]
    public System.Guid GUID { get; set; }


    [Unique.Utilities.DTO.Reflection.Column("ProfileGUID")]
    [Unique.Lib.NPoco.Column("ProfileGUID")]
    public System.Guid ProfileGUID { get; set; }


    [Unique.Utilities.DTO.Reflection.Column("UserGUID")]
    [Unique.Lib.NPoco.Column("UserGUID")]
    public System.Guid UserGUID { get; set; }


    /// <summary>
    /// A plain int, so a new instance starts at 0; no ordering rule for the values is applied here.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column("PrecedenceLevel")]
    [Unique.Lib.NPoco.Column("PrecedenceLevel")]
    public int PrecedenceLevel { get; set; }
    
	/// <summary>
	/// Shallow copy; all fields are value types, so editing the copy leaves the original unchanged.
	/// </summary>
	public DTOBasic Copy()
    {
      return (DTOBasic)this.MemberwiseClone();
    }

  }

  #endregion
}
