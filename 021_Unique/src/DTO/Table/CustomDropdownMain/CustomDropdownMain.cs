/*
 * Maps the CustomDropdownMain table, whose rows name a table and a field and carry notes.
 * SchemaDef holds the literal table and column names, and SchemaName exposes them bare or prefixed
 * with the table name. DTOBasic is the row for both the reflection mapper and NPoco, and
 * Compare.IsMatch compares all four columns. Query.GetHelper returns a new query helper typed on
 * DTOBasic and SchemaName.
 */
using System; // do not remove!
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;
using Root = Unique.CoreBase.Root;

namespace Unique.DTO.Table.CustomDropdownMain
{
  #region Class : SchemaDef
  public partial class SchemaDef
  {
    #region Constants

    public const string TableOrViewName = "CustomDropdownMain";

    public const string FdGUID = "GUID";
    /// <summary>
    /// Database column names differ from the property names (Table_Name against TableName), so
    /// queries should take their names from these constants.
    /// </summary>
    public const string FdTableName = "Table_Name";
    public const string FdFieldName = "Field_Name";
    public const string FdNotes = "Notes";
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
    public String FnGUID(Boolean includeTableName = false)
    {
      String name = SchemaDef.FdGUID;
      if (includeTableName)
      {
        name = SchemaDef.TableOrViewName + "." + name;
      }
      return name;
    }
    /// <summary>
    /// The parameter is a flag unrelated to the Table_Name column: FnTableName(true) gives
    /// "CustomDropdownMain.Table_Name", and FnTableName() gives "Table_Name".
    /// </summary>
    public String FnTableName(Boolean includeTableName = false)
    {
      String name = SchemaDef.FdTableName;
      if (includeTableName)
      {
        name = SchemaDef.TableOrViewName + "." + name;
      }
      return name;
    }
    public String FnFieldName(Boolean includeTableName = false)
    {
      String name = SchemaDef.FdFieldName;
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
    #endregion
  }
  #endregion

  #region Class : BasicDTO
  [Serializable]
  [TableOrView("CustomDropdownMain")]
  [NPoco.TableName("CustomDropdownMain")] [NPoco.PrimaryKey("GUID")] [NPoco.ExplicitColumns]
  public class DTOBasic : IDTOBase, GUIDField
  {
    #region Properties

    [PrimaryKey]
    [Column("GUID")] [NPoco.Column("GUID")]
    public Guid GUID { get; set; }

    [Column("Table_Name")] [NPoco.Column("Table_Name")]
    public String TableName { get; set; }

    [Column("Field_Name")] [NPoco.Column("Field_Name")]
    public String FieldName { get; set; }

    [Column("Notes")] [NPoco.Column("Notes")]
    public String Notes { get; set; }

    /// <summary>
    /// MemberwiseClone copies the GUID and the three string references. Strings are immutable, so
    /// the copy can be edited without touching the original.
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

    /// <summary>
    /// Stops at the first differing column. Strings compare ordinally and case-sensitively, so
    /// "Notes" and "notes" do not match, while two nulls do. A null argument throws.
    /// </summary>
    public static Boolean IsMatch(DTOBasic first, DTOBasic second)
    {
      if (first.GUID != second.GUID) return false;
      if (first.TableName != second.TableName) return false;
      if (first.FieldName != second.FieldName) return false;
      if (first.Notes != second.Notes) return false;
      return true;
    }
    #endregion
  }

  #region Class : Query
  public partial class Query : Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
  {
    public static Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
    {
      return new Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
    }
  }
  #endregion
}
