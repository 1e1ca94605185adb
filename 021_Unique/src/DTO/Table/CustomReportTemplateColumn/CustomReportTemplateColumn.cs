/*
 * Maps the CustomReportTemplateColumn table, where each row gives a column index and width under a
 * CustomReportTemplateGUID. SchemaDef holds the table and column names, and SchemaName returns
 * them bare or table-prefixed. DTOBasic is the row read and written through both the reflection
 * attributes and NPoco, and Compare.IsMatch compares the four columns. Query.GetHelper returns a
 * query helper typed on DTOBasic and SchemaName.
 */
using System; // do not remove!
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;
using Root = Unique.CoreBase.Root;

namespace Unique.DTO.Table.CustomReportTemplateColumn
{
  #region Class : SchemaDef
  public partial class SchemaDef
  {
    #region Constants

    public const string TableOrViewName = "CustomReportTemplateColumn";

    public const string FdGUID = "GUID";
    public const string FdCustomReportTemplateGUID = "CustomReportTemplateGUID";
    /// <summary>
    /// Database names keep their underscores (Column_Index, Column_Width) while the properties drop
    /// them, so the two naming schemes must not be mixed in SQL text.
    /// </summary>
    public const string FdColumnIndex = "Column_Index";
    public const string FdColumnWidth = "Column_Width";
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
    public String FnCustomReportTemplateGUID(Boolean includeTableName = false)
    {
      String name = SchemaDef.FdCustomReportTemplateGUID;
      if (includeTableName)
      {
        name = SchemaDef.TableOrViewName + "." + name;
      }
      return name;
    }
    /// <summary>
    /// FnColumnIndex(true) returns "CustomReportTemplateColumn.Column_Index"; with false it returns
    /// "Column_Index".
    /// </summary>
    public String FnColumnIndex(Boolean includeTableName = false)
    {
      String name = SchemaDef.FdColumnIndex;
      if (includeTableName)
      {
        name = SchemaDef.TableOrViewName + "." + name;
      }
      return name;
    }
    public String FnColumnWidth(Boolean includeTableName = false)
    {
      String name = SchemaDef.FdColumnWidth;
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
  [TableOrView("CustomReportTemplateColumn")]
  [NPoco.TableName("CustomReportTemplateColumn")] [NPoco.PrimaryKey("GUID")] [NPoco.ExplicitColumns]
  public class DTOBasic : IDTOBase, GUIDField
  {
    #region Properties

    [PrimaryKey]
    [Column("GUID")] [NPoco.Column("GUID")]
    public Guid GUID { get; set; }

    [Column("CustomReportTemplateGUID")] [NPoco.Column("CustomReportTemplateGUID")]
    public Guid CustomReportTemplateGUID { get; set; }

    /// <summary>
    /// Int16, so the index must lie between -32768 and 32767; a larger value cannot be held by this
    /// property.
    /// </summary>
    [Column("Column_Index")] [NPoco.Column("Column_Index")]
    public Int16 ColumnIndex { get; set; }

    [Column("Column_Width")] [NPoco.Column("Column_Width")]
    public Int32 ColumnWidth { get; set; }

    /// <summary>
    /// All properties are value types, so this shallow clone is a full and independent copy.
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
    /// GUID and numeric columns compare by value, and the first mismatch returns false. A null
    /// argument throws.
    /// </summary>
    public static Boolean IsMatch(DTOBasic first, DTOBasic second)
    {
      if (first.GUID != second.GUID) return false;
      if (first.CustomReportTemplateGUID != second.CustomReportTemplateGUID) return false;
      if (first.ColumnIndex != second.ColumnIndex) return false;
      if (first.ColumnWidth != second.ColumnWidth) return false;
      return true;
    }
    #endregion
  }

  #region Class : Query
  public partial class Query : Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
  {
    /// <summary>
    /// Creates a new helper on each call; none is shared between callers.
    /// </summary>
    public static Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
    {
      return new Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
    }
  }
  #endregion
}
