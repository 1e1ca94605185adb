/*
 * Maps the CustomDropdownField table. SchemaDef holds the database table and column names, and
 * SchemaName turns them into plain or table-qualified strings. DTOBasic carries one row for both
 * the in-house reflection attributes and NPoco, and Compare.IsMatch checks two rows field by
 * field.
 */
using System; // do not remove!
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.Table.CustomDropdownField
{
  #region Class : SchemaDef
  public partial class SchemaDef
  {
    #region Constants

    public const string TableOrViewName = "CustomDropdownField";

    public const string FdGUID = "GUID";
    /// <summary>
    /// The column name keeps its underscore while the matching property is FieldName, so SQL text
    /// must be built from this constant, not from the property name.
    /// </summary>
    public const string FdFieldName = "Field_Name";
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
    /// With includeTableName true this returns "CustomDropdownField.Field_Name"; with the default
    /// false it returns just "Field_Name".
    /// </summary>
    public String FnFieldName(Boolean includeTableName = false)
    {
      String name = SchemaDef.FdFieldName;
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
  [TableOrView("CustomDropdownField")]
  [NPoco.TableName("CustomDropdownField")] [NPoco.PrimaryKey("GUID")] [NPoco.ExplicitColumns]
  public class DTOBasic : IDTOBase, GUIDField
  {
    #region Properties

    [PrimaryKey]
    [Column("GUID")] [NPoco.Column("GUID")]
    public Guid GUID { get; set; }

    [Column("Field_Name")] [NPoco.Column("Field_Name")]
    public String FieldName { get; set; }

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
    /// Strings compare ordinally and case-sensitively, and two null FieldNames match. Both
    /// arguments must be non-null, or the first property read throws.
    /// </summary>
    public static Boolean IsMatch(DTOBasic first, DTOBasic second)
    {
      if (first.GUID != second.GUID) return false;
      if (first.FieldName != second.FieldName) return false;
      return true;
    }
    #endregion
  }
}
