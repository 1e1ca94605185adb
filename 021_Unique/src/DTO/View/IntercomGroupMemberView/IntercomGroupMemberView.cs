/*
 * Names and maps the IntercomGroupMemberView view. SchemaDef and SchemaName expose its six column
 * names, DTOBasic is the row type bound to those columns by attributes, and Query specialises
 * CommonQuery for it. Unlike the call-record views, this DTO also implements GUIDField, and its
 * two Guids and its button number are non-nullable.
 */
namespace Unique.DTO.View.IntercomGroupMemberView
{
  public class SchemaDef
  {
    public const string TableOrViewName = "IntercomGroupMemberView";

    public const string FdGUID = "GUID";

    public const string FdIntercomGroupGUID = "IntercomGroupGUID";

    public const string FdDirectoryNumber = "Directory_Number";

    public const string FdButtonNumber = "Button_Number";

    public const string FdGroupName = "Group_Name";

    public const string FdIntercomAddress = "Intercom_Address";

  }

  public class SchemaName
  {
    public string TableOrViewName()
    {
      return "IntercomGroupMemberView";
    }

    /// <summary>
    /// FnGUID(true) returns "IntercomGroupMemberView.GUID". Use the qualified form when this view
    /// is joined with another view that also has a GUID column.
    /// </summary>
    public string FnGUID(bool includeTableName = false)
    {
      string fieldName = "GUID";
      if (includeTableName)
        fieldName = "IntercomGroupMemberView." + fieldName;
      return fieldName;
    }

    public string FnIntercomGroupGUID(bool includeTableName = false)
    {
      string fieldName = "IntercomGroupGUID";
      if (includeTableName)
        fieldName = "IntercomGroupMemberView." + fieldName;
      return fieldName;
    }

    public string FnDirectoryNumber(bool includeTableName = false)
    {
      string fieldName = "Directory_Number";
      if (includeTableName)
        fieldName = "IntercomGroupMemberView." + fieldName;
      return fieldName;
    }

    public string FnButtonNumber(bool includeTableName = false)
    {
      string fieldName = "Button_Number";
      if (includeTableName)
        fieldName = "IntercomGroupMemberView." + fieldName;
      return fieldName;
    }

    public string FnGroupName(bool includeTableName = false)
    {
      string fieldName = "Group_Name";
      if (includeTableName)
        fieldName = "IntercomGroupMemberView." + fieldName;
      return fieldName;
    }

    public string FnIntercomAddress(bool includeTableName = false)
    {
      string fieldName = "Intercom_Address";
      if (includeTableName)
        fieldName = "IntercomGroupMemberView." + fieldName;
      return fieldName;
    }

  }

  [System.Serializable]
  [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("IntercomGroupMemberView")]
  [Unique.Lib.NPoco.TableName("IntercomGroupMemberView")]
  [Unique.Lib.NPoco.ExplicitColumns]
  public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
  {
    /// <summary>
    /// This property is non-nullable, so a new DTOBasic never holds null here. Set GUID and
    /// IntercomGroupGUID explicitly before the object stands for a real row.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
    [Unique.Lib.NPoco.Column("GUID")]
    public System.Guid GUID { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("IntercomGroupGUID")]
    [Unique.Lib.NPoco.Column("IntercomGroupGUID")]
    public System.Guid IntercomGroupGUID { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Number")]
    [Unique.Lib.NPoco.Column("Directory_Number")]
    public string DirectoryNumber { get; set; }

    /// <summary>
    /// byte limits the button number to the range 0 through 255; a column value outside that range
    /// can't be held in this property.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Button_Number")]
    [Unique.Lib.NPoco.Column("Button_Number")]
    public byte ButtonNumber { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Group_Name")]
    [Unique.Lib.NPoco.Column("Group_Name")]
    public string GroupName { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Intercom_Address")]
    [Unique.Lib.NPoco.Column("Intercom_Address")]
    public string IntercomAddress { get; set; }

    /// <summary>
    /// Makes a shallow copy. Every property is a value type or a string, so edits to the copy stay
    /// on the copy.
    /// </summary>
    public DTOBasic Copy()
    {
      return (DTOBasic)this.MemberwiseClone();
    }
  }

  public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
  {
    public Query() : base()
    {
    }
  }
}
