/*
 * Names and maps the four-column IntercomGroupsBySet view. SchemaDef and SchemaName give the
 * column names, and DTOBasic holds a row with a non-nullable GUID and a byte Button_Number and
 * implements GUIDField. Query fixes CommonQuery to that row type.
 */
namespace Unique.DTO.View.IntercomGroupsBySet
{
  public class SchemaDef
  {
    public const string TableOrViewName = "IntercomGroupsBySet";

    public const string FdGUID = "GUID";

    public const string FdButtonNumber = "Button_Number";

    public const string FdIntercomName = "Intercom_Name";

    public const string FdIntercomAddress = "Intercom_Address";

  }

  public class SchemaName
  {
    public string TableOrViewName()
    {
      return "IntercomGroupsBySet";
    }

    public string FnGUID(bool includeTableName = false)
    {
      string fieldName = "GUID";
      if (includeTableName)
        fieldName = "IntercomGroupsBySet." + fieldName;
      return fieldName;
    }

    /// <summary>
    /// FnButtonNumber(true) returns "IntercomGroupsBySet.Button_Number", and false returns just
    /// "Button_Number".
    /// </summary>
    public string FnButtonNumber(bool includeTableName = false)
    {
      string fieldName = "Button_Number";
      if (includeTableName)
        fieldName = "IntercomGroupsBySet." + fieldName;
      return fieldName;
    }

    public string FnIntercomName(bool includeTableName = false)
    {
      string fieldName = "Intercom_Name";
      if (includeTableName)
        fieldName = "IntercomGroupsBySet." + fieldName;
      return fieldName;
    }

    public string FnIntercomAddress(bool includeTableName = false)
    {
      string fieldName = "Intercom_Address";
      if (includeTableName)
        fieldName = "IntercomGroupsBySet." + fieldName;
      return fieldName;
    }

  }

  [System.Serializable]
  [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("IntercomGroupsBySet")]
  [Unique.Lib.NPoco.TableName("IntercomGroupsBySet")]
  [Unique.Lib.NPoco.ExplicitColumns]
  public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
  {
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
    [Unique.Lib.NPoco.Column("GUID")]
    public System.Guid GUID { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Button_Number")]
    [Unique.Lib.NPoco.Column("Button_Number")]
    public byte ButtonNumber { get; set; }

    /// <summary>
    /// This column is called Intercom_Name here but Group_Name in IntercomGroupMemberView, so code
    /// that moves values between the two views must map the property by hand.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Intercom_Name")]
    [Unique.Lib.NPoco.Column("Intercom_Name")]
    public string IntercomName { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Intercom_Address")]
    [Unique.Lib.NPoco.Column("Intercom_Address")]
    public string IntercomAddress { get; set; }

    /// <summary>
    /// Makes a copy with MemberwiseClone. The only reference-type properties are immutable strings,
    /// so the copy is independent of the original.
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
