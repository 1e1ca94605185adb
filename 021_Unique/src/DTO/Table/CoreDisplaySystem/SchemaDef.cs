/*
 * Describes the CoreDisplaySystem table: four column names as constants in SchemaDef, the same
 * names through SchemaName with an optional table prefix, and DTOBasic as the mapped row. Rows are
 * keyed on DisplayGUID plus Standard_Field_Name, so each key pair carries one Visible flag; unlike
 * CoreDisplayUser and CoreDisplayProfile, no user or profile column takes part in the key.
 */
using Unique.Lib.NPoco;
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
namespace Unique.DTO.Table.CoreDisplaySystem
{
    public class SchemaDef
    {
        #region field name constants
        public const string TableOrViewName = "CoreDisplaySystem";
        /// <summary>
        /// GUID
        ///</summary>
        public const string FdGUID = "GUID"; 
        /// <summary>
        /// DisplayGUID
        ///</summary>
        public const string FdDisplayGUID = "DisplayGUID"; 
        /// <summary>
        /// Standard_Field_Name
        ///</summary>
        public const string FdStandardFieldName = "Standard_Field_Name"; 
        /// <summary>
        /// Visible
        ///</summary>
        public const string FdVisible = "Visible"; 
        #endregion
    }
  public class SchemaName
  {
    /// <summary>
    /// Returns the same text as SchemaDef.TableOrViewName, but as an instance method, so callers
    /// need a SchemaName object.
    /// </summary>
    public string TableOrViewName() { return "CoreDisplaySystem"; }
    /// <summary>
    /// GUID
    ///</summary>
    public string FnGUID(bool includeTableName = false) {
      string RetVal = "GUID";
      if (includeTableName)
        RetVal= $"CoreDisplaySystem.{RetVal}";
      return RetVal;
    }
    /// <summary>
    /// DisplayGUID
    ///</summary>
    public string FnDisplayGUID(bool includeTableName = false) {
      string RetVal = "DisplayGUID";
      if (includeTableName)
        RetVal= $"CoreDisplaySystem.{RetVal}";
      return RetVal;
    }
    /// <summary>
    /// Standard_Field_Name
    ///</summary>
    public string FnStandardFieldName(bool includeTableName = false) {
      string RetVal = "Standard_Field_Name";
      // With includeTableName set, returns "CoreDisplaySystem.Standard_Field_Name"; otherwise just
      // "Standard_Field_Name".
      if (includeTableName)
        RetVal= $"CoreDisplaySystem.{RetVal}";
      return RetVal;
    }
    /// <summary>
    /// Visible
    ///</summary>
    public string FnVisible(bool includeTableName = false) {
      string RetVal = "Visible";
      if (includeTableName)
        RetVal= $"CoreDisplaySystem.{RetVal}";
      return RetVal;
    }
  }
  /// <summary>
  /// Attributes from Unique.Lib.NPoco and Unique.Utilities.DTO.Reflection both give each property
  /// its column name; the key is the DisplayGUID and Standard_Field_Name pair, marked both in the
  /// class attribute and on those two properties.
  /// </summary>
  [Serializable]
  [TableOrView("CoreDisplaySystem")]
  [TableName("CoreDisplaySystem")]
  [Unique.Lib.NPoco.PrimaryKey("DisplayGUID,Standard_Field_Name")]
  [ExplicitColumns]
  public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, GUIDField
  {

    /// <summary>
    /// GUID
    ///</summary>
    [Unique.Lib.NPoco.Column("GUID")]
    [Unique.Utilities.DTO.Reflection.Column("GUID")]
    public Guid GUID { get; set; }
    /// <summary>
    /// DisplayGUID
    ///</summary>
    [Unique.Utilities.DTO.Reflection.PrimaryKey]
    [Unique.Lib.NPoco.Column("DisplayGUID")]
    [Unique.Utilities.DTO.Reflection.Column("DisplayGUID")]
    public Guid DisplayGUID { get; set; }
    /// <summary>
    /// Standard_Field_Name
    ///</summary>
    [Unique.Utilities.DTO.Reflection.PrimaryKey]
    [Unique.Lib.NPoco.Column("Standard_Field_Name")]
    [Unique.Utilities.DTO.Reflection.Column("Standard_Field_Name")]
    public string StandardFieldName { get; set; }
    /// <summary>
    /// Visible
    ///</summary>
    [Unique.Lib.NPoco.Column("Visible")]
    [Unique.Utilities.DTO.Reflection.Column("Visible")]
    public bool Visible { get; set; }

    /// <summary>
    /// Shallow copy; all properties are value types or strings, so changes to the copy do not reach
    /// the original.
    /// </summary>
    public DTOBasic Copy()
    {
       DTOBasic RetVal=(DTOBasic)this.MemberwiseClone();
       return RetVal;
    }
  }
}
