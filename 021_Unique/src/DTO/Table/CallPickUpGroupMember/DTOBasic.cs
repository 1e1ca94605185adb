/*
 * Describes the CallPickUpGroupMember table: the name constants in SchemaDef, the prefixing name
 * methods in SchemaName, the mapped DTOBasic, a field-by-field Compare, and a Query helper typed
 * on DTOBasic and SchemaName. A member row links one group to one set button through two required
 * Guid columns and carries an options string.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

using Unique.CoreBase.DTO;


namespace Unique.DTO.Table.CallPickUpGroupMember
{
  public class SchemaDef
  {
    public const string TableOrViewName = "CallPickUpGroupMember";

    public const string FdGUID = "GUID";
    /// <summary>
    /// The prefixed form from SchemaName for this column is
    /// "CallPickUpGroupMember.CallPickUpGroupGUID".
    /// </summary>
    public const string FdCallPickUpGroupGUID = "CallPickUpGroupGUID";
    public const string FdSetButtonGUID = "SetButtonGUID";
    public const string FdCPUOptions = "CPU_Options";
  }

  public class SchemaName
  {
    public string TableOrViewName() { return "CallPickUpGroupMember"; }

    public string FnGUID(bool includeTableName = false)
    {
      string ret = "GUID";
      if (includeTableName) { ret = "CallPickUpGroupMember." + ret; }
      return ret;
    }
    public string FnCallPickUpGroupGUID(bool includeTableName = false)
    {
      string ret = "CallPickUpGroupGUID";
      if (includeTableName) { ret = "CallPickUpGroupMember." + ret; }
      return ret;
    }
    public string FnSetButtonGUID(bool includeTableName = false)
    {
      string ret = "SetButtonGUID";
      if (includeTableName) { ret = "CallPickUpGroupMember." + ret; }
      return ret;
    }
    public string FnCPUOptions(bool includeTableName = false)
    {
      string ret = "CPU_Options";
      if (includeTableName) { ret = "CallPickUpGroupMember." + ret; }
      return ret;
    }
  }
  /// <summary>
  /// Call Pick Up Group Member Table DTO (Data Transfer Object)
  /// </summary>
  [ExplicitColumns]
  [Unique.Utilities.DTO.Reflection.TableOrView("CallPickUpGroupMember")]
  [TableName("CallPickUpGroupMember"), Unique.Lib.NPoco.PrimaryKey("GUID")]
  [Serializable] 
  public class DTOBasic : IDTOBase, GUIDField
  {
    [Unique.Lib.NPoco.Column("GUID")]
    [Unique.Utilities.DTO.Reflection.PrimaryKey]
    [Unique.Utilities.DTO.Reflection.Column("GUID")]    
    public  Guid GUID { get; set; }

    /// <summary>
    /// A plain Guid, not nullable, so every row loaded or built holds a value here. An unset
    /// property keeps default(Guid) rather than null.
    /// </summary>
    [Unique.Lib.NPoco.Column("CallPickUpGroupGUID")]
    [Unique.Utilities.DTO.Reflection.Column("CallPickUpGroupGUID")]    
    public  Guid CallPickUpGroupGUID { get; set; }

    [Unique.Lib.NPoco.Column("SetButtonGUID")]
    [Unique.Utilities.DTO.Reflection.Column("SetButtonGUID")]    
    public  Guid SetButtonGUID { get; set; }

    [Unique.Lib.NPoco.Column("CPU_Options")]
    [Unique.Utilities.DTO.Reflection.Column("CPU_Options")]    
    public  string CPUOptions { get; set; }

    /// <summary>
    /// Shallow copy. Guid values are duplicated and the string is immutable, so the copy can be
    /// edited independently.
    /// </summary>
    public DTOBasic Copy() { return (DTOBasic)MemberwiseClone(); }
  }
  /// <summary>
  /// Compares two DTOs field by field.
  /// </summary>
  public class Compare
  {
    /// <summary>
    /// Returns false at the first of the four fields that differs, true if none do. A null argument
    /// throws a NullReferenceException.
    /// </summary>
    public static bool IsMatch(DTOBasic first, DTOBasic second)
    {
      if (first.GUID != second.GUID) return false;
      if (first.CallPickUpGroupGUID != second.CallPickUpGroupGUID) return false;
      if (first.SetButtonGUID != second.SetButtonGUID) return false;
      // Ordinal, case-sensitive string comparison in which null and "" count as different, so an
      // options value read back as "" will not match one left null.
      if (first.CPUOptions != second.CPUOptions) return false;
      return true;
    }
  }
  
  #region InstanceQueryHelper
  public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
  {
    /// <summary>
    /// Returns a fresh InstanceTableQuery per call and keeps no cached instance.
    /// </summary>
    public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
    {
      return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
    }
  }
  #endregion
}
