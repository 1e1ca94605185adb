/*
 * Maps the UserReservedItems table through a SchemaName class of column-name methods and an
 * attribute-mapped DTOBasic record keyed by GUID. The column strings appear only in the Fn methods
 * and in the two Column attributes on each property, so these have to be edited together, along
 * with Compare.IsMatch.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.UserReservedItems
{
  #region SchemaName

  public class SchemaName
  {
    public string TableOrViewName()
    {
      return "UserReservedItems";
    }
    
    /// <summary>
    /// FnGUID() returns "GUID", and FnGUID(true) returns "UserReservedItems.GUID", built from
    /// TableOrViewName.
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
    /// <summary>
    /// Returns the name of the TableName column itself, not a table name; with the prefix it is
    /// "UserReservedItems.TableName".
    /// </summary>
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
    /// <summary>
    /// Returns "DateTime" or "UserReservedItems.DateTime"; the column shares its name with the .NET
    /// type used for the property.
    /// </summary>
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
  /// A single GUID key is declared in both attribute sets, and the class implements GUIDField like
  /// the other GUID-keyed tables.
  /// </summary>
  [System.SerializableAttribute()]
  [TableOrViewAttribute("UserReservedItems")]
  [TableName("UserReservedItems")]
  [Unique.Lib.NPoco.PrimaryKey("GUID")]
  [ExplicitColumns()]
  public class DTOBasic : IDTOBase, GUIDField
  {

    [Unique.Utilities.DTO.Reflection.PrimaryKey()]
    [Unique.Utilities.DTO.Reflection.Column("GUID")]
    [Unique.Lib.NPoco.Column("GUID")]
    public System.Guid GUID { get; set; }


    [Unique.Utilities.DTO.Reflection.Column("AssignmentGUID")]
    [Unique.Lib.NPoco.Column("AssignmentGUID")]
    public System.Guid AssignmentGUID { get; set; }


    /// <summary>
    /// An ordinary string column named TableName, which defaults to null on a new instance.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column("TableName")]
    [Unique.Lib.NPoco.Column("TableName")]
    public string TableName { get; set; }


    /// <summary>
    /// A nullable int, so a row may have no button number; a new instance starts as null rather
    /// than 0.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column("ButtonNumber")]
    [Unique.Lib.NPoco.Column("ButtonNumber")]
    public System.Nullable<int> ButtonNumber { get; set; }


    [Unique.Utilities.DTO.Reflection.Column("ItemGUID")]
    [Unique.Lib.NPoco.Column("ItemGUID")]
    public System.Guid ItemGUID { get; set; }


    [Unique.Utilities.DTO.Reflection.Column("UserGUID")]
    [Unique.Lib.NPoco.Column("UserGUID")]
    public System.Guid UserGUID { get; set; }


    /// <summary>
    /// A property named DateTime of type DateTime; it is non-nullable, so it defaults to
    /// DateTime.MinValue until set.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column("DateTime")]
    [Unique.Lib.NPoco.Column("DateTime")]
    public DateTime DateTime { get; set; }

    /// <summary>
    /// Shallow copy; the only reference field is the immutable TableName string, so the copy is
    /// independent of the original.
    /// </summary>
    public DTOBasic Copy()
    {
      return (DTOBasic)this.MemberwiseClone();
    }

  }

  #endregion
}
