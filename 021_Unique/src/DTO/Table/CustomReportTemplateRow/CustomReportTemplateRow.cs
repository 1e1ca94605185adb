/*
 * Maps the CustomReportTemplateRow table. DTOBasic carries a row's index, height and five Boolean
 * layout flags under a CustomReportTemplateGUID, and is annotated for both the reflection mapper
 * and NPoco. Compare.IsMatch checks every column, and Query.GetHelper pairs DTOBasic with a
 * SchemaName type in a new InstanceTableQuery.
 */
using System; // do not remove!
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;
using Root = Unique.CoreBase.Root;

namespace Unique.DTO.Table.CustomReportTemplateRow
{
  #region Class : BasicDTO
  /// <summary>
  /// Column names appear here only as literal strings in the attributes, for example "Row_Index"
  /// for RowIndex. The two strings in each attribute pair must stay identical, and
  /// NPoco.ExplicitColumns leaves any property without NPoco.Column unmapped.
  /// </summary>
  [Serializable]
  [TableOrView("CustomReportTemplateRow")]
  [NPoco.TableName("CustomReportTemplateRow")] [NPoco.PrimaryKey("GUID")] [NPoco.ExplicitColumns]
  public class DTOBasic : IDTOBase, GUIDField
  {
    #region Properties

    [PrimaryKey]
    [Column("GUID")] [NPoco.Column("GUID")]
    public Guid GUID { get; set; }

    [Column("CustomReportTemplateGUID")] [NPoco.Column("CustomReportTemplateGUID")]
    public Guid CustomReportTemplateGUID { get; set; }

    /// <summary>
    /// Int16 limits the row index to the range -32768 to 32767.
    /// </summary>
    [Column("Row_Index")] [NPoco.Column("Row_Index")]
    public Int16 RowIndex { get; set; }

    [Column("Row_Height")] [NPoco.Column("Row_Height")]
    public Int32 RowHeight { get; set; }

    /// <summary>
    /// The Boolean flags are not nullable, so every row holds a definite true or false for each of
    /// them.
    /// </summary>
    [Column("Keep_With_Previous_Row")] [NPoco.Column("Keep_With_Previous_Row")]
    public Boolean KeepWithPreviousRow { get; set; }

    [Column("Include_On_First_Page_Only")] [NPoco.Column("Include_On_First_Page_Only")]
    public Boolean IncludeOnFirstPageOnly { get; set; }

    [Column("Include_On_Last_Page_Only")] [NPoco.Column("Include_On_Last_Page_Only")]
    public Boolean IncludeOnLastPageOnly { get; set; }

    [Column("Allow_Automatic_Shrinking")] [NPoco.Column("Allow_Automatic_Shrinking")]
    public Boolean AllowAutomaticShrinking { get; set; }

    [Column("Skip_If_No_Data")] [NPoco.Column("Skip_If_No_Data")]
    public Boolean SkipIfNoData { get; set; }

    /// <summary>
    /// A shallow clone of value-type properties only, which gives a fully independent copy.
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
    /// Compares all nine columns in order and returns false at the first difference; both arguments
    /// must be non-null.
    /// </summary>
    public static Boolean IsMatch(DTOBasic first, DTOBasic second)
    {
      if (first.GUID != second.GUID) return false;
      if (first.CustomReportTemplateGUID != second.CustomReportTemplateGUID) return false;
      if (first.RowIndex != second.RowIndex) return false;
      if (first.RowHeight != second.RowHeight) return false;
      if (first.KeepWithPreviousRow != second.KeepWithPreviousRow) return false;
      if (first.IncludeOnFirstPageOnly != second.IncludeOnFirstPageOnly) return false;
      if (first.IncludeOnLastPageOnly != second.IncludeOnLastPageOnly) return false;
      if (first.AllowAutomaticShrinking != second.AllowAutomaticShrinking) return false;
      if (first.SkipIfNoData != second.SkipIfNoData) return false;
      return true;
    }
    #endregion
  }

  #region Class : Query
  public partial class Query : Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
  {
    /// <summary>
    /// Returns a newly constructed helper each time it is called.
    /// </summary>
    public static Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
    {
      return new Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
    }
  }
  #endregion
}
