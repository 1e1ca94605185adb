using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Helper;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities.DTO.Reflection.Db.Schema;

namespace Unique.DTO.Table.UserReservedItems
{
  #region SchemaName

  /// <summary>
  /// Column-name helpers for UserReservedItems; each string must stay identical to the matching
  /// Column attributes on DTOBasic below.
  /// </summary>
  public class SchemaName
  {
    public string TableOrViewName()
    {
      return "UserReservedItems";
    }
    
    /// <summary>
    /// Returns the bare column name, or the table-qualified form when includeTableName is true,
    /// e.g. "UserReservedItems.GUID", for joins where names clash.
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
    public string FnAssignmentGUID(bool includeTableName = false)
      {
        string result = "AssignmentGUID";
        if (includeTableName)
        {
          result = TableOrViewName() + "." + result;
        }

        return result;
      }
    public string FnTableName(bool includeTableName = false)
      {
        string result = "TableName";
        if (includeTableName)
        {
          result = TableOrViewName() + "." + result;
        }

        return result;
      }
    public string FnButtonNumber(bool includeTableName = false)
      {
        string result = "ButtonNumber";
        if (includeTableName)
        {
          result = TableOrViewName() + "." + result;
        }

        return result;
      }
    public string FnItemGUID(bool includeTableName = false)
      {
        string result = "ItemGUID";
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
    public string FnDateTime(bool includeTableName = false)
      {
        string result = "DateTime";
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
  /// ExplicitColumns maps only properties carrying Column; the ColumnAttribute and NPoco Column
  /// names must change together.
  /// </summary>
  [System.SerializableAttribute()]
  [TableOrViewAttribute("UserReservedItems")]
  [TableName("UserReservedItems")]
  [PrimaryKey("GUID")]
  [ExplicitColumns()]
  public class DTOBasic : IDTOBase, GUIDField
  {

    [PrimaryKeyAttribute()]
    [ColumnAttribute("GUID")]
    [Column("GUID")]
    public System.Guid GUID { get; set; }


    [ColumnAttribute("AssignmentGUID")]
    [Column("AssignmentGUID")]
    public System.Guid AssignmentGUID { get; set; }


    [ColumnAttribute("TableName")]
    [Column("TableName")]
    public string TableName { get; set; }


    /// <summary>
    /// Nullable, so a NULL column reads back as null rather than 0.
    /// </summary>
    [ColumnAttribute("ButtonNumber")]
    [Column("ButtonNumber")]
    public System.Nullable<int> ButtonNumber { get; set; }


    [ColumnAttribute("ItemGUID")]
    [Column("ItemGUID")]
    public System.Guid ItemGUID { get; set; }


    [ColumnAttribute("UserGUID")]
    [Column("UserGUID")]
    public System.Guid UserGUID { get; set; }


    [ColumnAttribute("DateTime")]
    [Column("DateTime")]
    public DateTime DateTime { get; set; }

    /// <summary>
    /// Shallow copy; every field is a value type or an immutable string, so the copy shares no
    /// mutable state.
    /// </summary>
    public DTOBasic Copy()
    {
      return (DTOBasic)this.MemberwiseClone();
    }

  }

  #endregion
}
