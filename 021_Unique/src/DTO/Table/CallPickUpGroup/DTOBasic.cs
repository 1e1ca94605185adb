/*
 * Maps the CallPickUpGroup table to a serializable DTOBasic and gives its column names in two
 * forms. SchemaDef holds them as compile-time constants. SchemaName returns them from methods that
 * can prefix the table name. Each DTOBasic property names its column twice, once in a Lib.NPoco
 * Column attribute and once in a Reflection Column attribute, and that text matches SchemaDef and
 * SchemaName, so renaming a column means editing all four places.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

using Unique.CoreBase.DTO;


namespace Unique.DTO.Table.CallPickUpGroup
{
  public class SchemaDef
  {
    public const string TableOrViewName = "CallPickUpGroup";

    public const string FdGUID = "GUID";
    public const string FdSwitchGUID = "SwitchGUID";
    public const string FdCallPickupName = "Call_Pickup_Name";
    public const string FdDescription = "Description";
  }

  public class SchemaName
  {
    public string TableOrViewName() { return "CallPickUpGroup"; }

    /// <summary>
    /// Returns the bare column name, or with includeTableName true the qualified form. For example,
    /// FnGUID(true) gives "CallPickUpGroup.GUID", which keeps it apart from a GUID column of
    /// another table in the same SQL.
    /// </summary>
    public string FnGUID(bool includeTableName = false)
    {
      string ret = "GUID";
      if (includeTableName) { ret = "CallPickUpGroup." + ret; }
      return ret;
    }
    public string FnSwitchGUID(bool includeTableName = false)
    {
      string ret = "SwitchGUID";
      if (includeTableName) { ret = "CallPickUpGroup." + ret; }
      return ret;
    }
    public string FnCallPickupName(bool includeTableName = false)
    {
      string ret = "Call_Pickup_Name";
      if (includeTableName) { ret = "CallPickUpGroup." + ret; }
      return ret;
    }
    public string FnDescription(bool includeTableName = false)
    {
      string ret = "Description";
      if (includeTableName) { ret = "CallPickUpGroup." + ret; }
      return ret;
    }
  }
  /// <summary>
  /// Call Pick Up Group Table DTO (Data Transfer Object)
  /// </summary>
  [ExplicitColumns]
  [Unique.Utilities.DTO.Reflection.TableOrView("CallPickUpGroup")]
  [TableName("CallPickUpGroup"), Unique.Lib.NPoco.PrimaryKey("GUID")]
  [Serializable] 
  public class DTOBasic : IDTOBase, GUIDField
  {
    [Unique.Lib.NPoco.Column("GUID")]
    [Unique.Utilities.DTO.Reflection.PrimaryKey]
    [Unique.Utilities.DTO.Reflection.Column("GUID")]    
    public  Guid GUID { get; set; }

    [Unique.Lib.NPoco.Column("SwitchGUID")]
    [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]    
    public  Guid SwitchGUID { get; set; }

    [Unique.Lib.NPoco.Column("Call_Pickup_Name")]
    [Unique.Utilities.DTO.Reflection.Column("Call_Pickup_Name")]    
    public  string CallPickupName { get; set; }

    [Unique.Lib.NPoco.Column("Description")]
    [Unique.Utilities.DTO.Reflection.Column("Description")]    
    public  string Description { get; set; }

    /// <summary>
    /// MemberwiseClone makes a shallow copy. Since the members are only Guid values and immutable
    /// strings, setting a property on the copy never changes the source.
    /// </summary>
    public DTOBasic Copy() { return (DTOBasic)MemberwiseClone(); }
  }
}
