/*
 * Maps the CustomDropdownFieldValues table, each row holding a value, notes and an optional sort
 * position under a CustomDropdownMainGUID. SchemaDef fixes the table and column names, and
 * SchemaName returns them bare or table-qualified. DTOBasic is the row shape read by both the
 * reflection attributes and NPoco, and Compare.IsMatch tests all five columns. Query.GetHelper
 * builds a query helper that pairs DTOBasic with SchemaName.
 */
using System; // do not remove!
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;
using Root = Unique.CoreBase.Root;

namespace Unique.DTO.Table.CustomDropdownFieldValues
{
  #region Class : SchemaDef
  public partial class SchemaDef
  {
    #region Constants

    public const string TableOrViewName = "CustomDropdownFieldValues";

    public const string FdGUID = "GUID";
    public const string FdCustomDropdownMainGUID = "CustomDropdownMainGUID";
    public const string FdValue = "Value";
    public const string FdNotes = "Notes";
    public const string FdSort = "Sort";
    #endregion
  }
  #endregion

  #region Class : SchemaName
  public partial class SchemaName
  {
    #region Methods

    public String TableOrViewName()
    {
      return SchemaDef.TableOrViewName;
    }
    /// <summary>
    /// Every Fn method follows this pattern: it returns the bare column name, or a name such as
    /// "CustomDropdownFieldValues.GUID" when includeTableName is true.
    /// </summary>
    public String FnGUID(Boolean includeTableName = false)
    {
      String name = SchemaDef.FdGUID;
      if (includeTableName)
      {
        name = SchemaDef.TableOrViewName + "." + name;
      }
      return name;
    }
    public String FnCustomDropdownMainGUID(Boolean includeTableName = false)
    {
      String name = SchemaDef.FdCustomDropdownMainGUID;
      if (includeTableName)
      {
        name = SchemaDef.TableOrViewName + "." + name;
      }
      return name;
    }
    public String FnValue(Boolean includeTableName = false)
    {
      String name = SchemaDef.FdValue;
      if (includeTableName)
      {
        name = SchemaDef.TableOrViewName + "." + name;
      }
      return name;
    }
    public String FnNotes(Boolean includeTableName = false)
    {
      String name = SchemaDef.FdNotes;
      if (includeTableName)
      {
        name = SchemaDef.TableOrViewName + "." + name;
      }
      return name;
    }
    public String FnSort(Boolean includeTableName = false)
    {
      String name = SchemaDef.FdSort;
      if (includeTableName)
      {
        name = SchemaDef.TableOrViewName + "." + name;
      }
      return name;
    }
    #endregion
  }
  #endregion

  #region Class : BasicDTO
  /// <summary>
  /// Each property is tagged twice, once with the in-house Column and PrimaryKey attributes and
  /// once for NPoco. Under NPoco.ExplicitColumns a property without an NPoco.Column tag is not
  /// mapped, so a new column needs both tags.
  /// </summary>
  [Serializable]
  [TableOrView("CustomDropdownFieldValues")]
  [NPoco.TableName("CustomDropdownFieldValues")] [NPoco.PrimaryKey("GUID")] [NPoco.ExplicitColumns]
  public class DTOBasic : IDTOBase, GUIDField
  {
    #region Properties

    [PrimaryKey]
    [Column("GUID")] [NPoco.Column("GUID")]
    public Guid GUID { get; set; }

    [Column("CustomDropdownMainGUID")] [NPoco.Column("CustomDropdownMainGUID")]
    public Guid CustomDropdownMainGUID { get; set; }

    [Column("Value")] [NPoco.Column("Value")]
    public String Value { get; set; }

    [Column("Notes")] [NPoco.Column("Notes")]
    public String Notes { get; set; }

    /// <summary>
    /// Nullable, so a row may have no sort position; IsMatch treats null as distinct from 0.
    /// </summary>
    [Column("Sort")] [NPoco.Column("Sort")]
    public Int32? Sort { get; set; }

    /// <summary>
    /// Shallow copy. Every property is a value type or an immutable string, so setting a property
    /// on the copy leaves the original unchanged.
    /// </summary>
    public DTOBasic Copy()
    {
      return (DTOBasic)this.MemberwiseClone();
    }
    #endregion
  }
  #endregion

  public partial class Compare
  {
    #region Methods

    public static Boolean IsMatch(DTOBasic first, DTOBasic second)
    {
      if (first.GUID != second.GUID) return false;
      if (first.CustomDropdownMainGUID != second.CustomDropdownMainGUID) return false;
      if (first.Value != second.Value) return false;
      if (first.Notes != second.Notes) return false;
      // Lifted comparison on Int32?: null matches null, but null does not match 0.
      if (first.Sort != second.Sort) return false;
      return true;
    }
    #endregion
  }

  #region Class : Query
  public partial class Query : Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
  {
    /// <summary>
    /// Returns a new helper on each call; no instance is cached or shared.
    /// </summary>
    public static Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
    {
      return new Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
    }
  }
  #endregion
}
