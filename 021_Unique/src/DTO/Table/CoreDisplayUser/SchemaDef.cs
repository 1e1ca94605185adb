/*
 * Maps the CoreDisplayUser table: SchemaDef lists its five column names as constants, SchemaName
 * returns them bare or table-qualified, and DTOBasic is the row object. A row is identified by
 * display, field name and user together, with GUID kept as an ordinary column; the layout matches
 * CoreDisplaySystem plus a UserGUID column in the key.
 */
using Unique.Lib.NPoco;
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
namespace Unique.DTO.Table.CoreDisplayUser
{
    public class SchemaDef
    {
        #region field name constants
        /// <summary>
        /// Constants hold unqualified names; only the Fn methods in SchemaName can add the table
        /// prefix.
        /// </summary>
        public const string TableOrViewName = "CoreDisplayUser";
        /// <summary>
        /// GUID
        ///</summary>
        public const string FdGUID = "GUID"; 
        /// <summary>
        /// UserGUID
        ///</summary>
        public const string FdUserGUID = "UserGUID"; 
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
    /// Each Fn method repeats "CoreDisplayUser" literally rather than calling this method.
    /// </summary>
    public string TableOrViewName() { return "CoreDisplayUser"; }
    /// <summary>
    /// GUID
    ///</summary>
    public string FnGUID(bool includeTableName = false) {
      string RetVal = "GUID";
      if (includeTableName)
        RetVal= $"CoreDisplayUser.{RetVal}";
      return RetVal;
    }
    /// <summary>
    /// UserGUID
    ///</summary>
    public string FnUserGUID(bool includeTableName = false) {
      string RetVal = "UserGUID";
      // Example: FnUserGUID(true) gives "CoreDisplayUser.UserGUID"; FnUserGUID() gives "UserGUID".
      if (includeTableName)
        RetVal= $"CoreDisplayUser.{RetVal}";
      return RetVal;
    }
    /// <summary>
    /// DisplayGUID
    ///</summary>
    public string FnDisplayGUID(bool includeTableName = false) {
      string RetVal = "DisplayGUID";
      if (includeTableName)
        RetVal= $"CoreDisplayUser.{RetVal}";
      return RetVal;
    }
    /// <summary>
    /// Standard_Field_Name
    ///</summary>
    public string FnStandardFieldName(bool includeTableName = false) {
      string RetVal = "Standard_Field_Name";
      // Returns the underscored column name, not the property name StandardFieldName; with true,
      // "CoreDisplayUser.Standard_Field_Name".
      if (includeTableName)
        RetVal= $"CoreDisplayUser.{RetVal}";
      return RetVal;
    }
    /// <summary>
    /// Visible
    ///</summary>
    public string FnVisible(bool includeTableName = false) {
      string RetVal = "Visible";
      if (includeTableName)
        RetVal= $"CoreDisplayUser.{RetVal}";
      return RetVal;
    }
  }
  /// <summary>
  /// The class attribute names the three key columns as one comma-separated string, and the same
  /// three properties carry the PrimaryKey marker; a key change must update both places.
  /// </summary>
  [Serializable]
  [TableOrView("CoreDisplayUser")]
  [TableName("CoreDisplayUser")]
  [Unique.Lib.NPoco.PrimaryKey("DisplayGUID,Standard_Field_Name,UserGUID")]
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
    /// UserGUID
    ///</summary>
    [Unique.Utilities.DTO.Reflection.PrimaryKey]
    [Unique.Lib.NPoco.Column("UserGUID")]
    [Unique.Utilities.DTO.Reflection.Column("UserGUID")]
    public Guid UserGUID { get; set; }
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
    /// MemberwiseClone makes a shallow copy; with only Guid, bool and string properties, the copy
    /// and the original can be edited independently.
    /// </summary>
    public DTOBasic Copy()
    {
       DTOBasic RetVal=(DTOBasic)this.MemberwiseClone();
       return RetVal;
    }
  }
}
