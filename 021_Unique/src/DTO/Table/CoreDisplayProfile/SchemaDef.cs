/*
 * Defines the CoreDisplayProfile table for the data layer: SchemaDef holds its six column names as
 * constants, SchemaName returns the same names optionally qualified by the table, and DTOBasic is
 * the mapped row with one property per column. The row is keyed by the combination of DisplayGUID,
 * ProfileGUID and Standard_Field_Name rather than by its GUID column, so GUID is stored but is not
 * part of the key.
 */
using Unique.Lib.NPoco;
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
namespace Unique.DTO.Table.CoreDisplayProfile
{
    public class SchemaDef
    {
        #region field name constants
        /// <summary>
        /// Holds the bare column names; "Read_Only" and "Standard_Field_Name" differ from the
        /// property names ReadOnly and StandardFieldName, so column names should be taken from here
        /// rather than derived from property names.
        /// </summary>
        public const string TableOrViewName = "CoreDisplayProfile";
        /// <summary>
        /// GUID
        ///</summary>
        public const string FdGUID = "GUID"; 
        /// <summary>
        /// ProfileGUID
        ///</summary>
        public const string FdProfileGUID = "ProfileGUID"; 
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
        /// <summary>
        /// Read_Only
        ///</summary>
        public const string FdReadOnly = "Read_Only"; 
        #endregion
    }
  public class SchemaName
  {
    /// <summary>
    /// Each Fn method below writes the table name out itself instead of calling this method, so a
    /// table rename has to touch every method in this class.
    /// </summary>
    public string TableOrViewName() { return "CoreDisplayProfile"; }
    /// <summary>
    /// GUID
    ///</summary>
    public string FnGUID(bool includeTableName = false) {
      string RetVal = "GUID";
      if (includeTableName)
        RetVal= $"CoreDisplayProfile.{RetVal}";
      return RetVal;
    }
    /// <summary>
    /// ProfileGUID
    ///</summary>
    public string FnProfileGUID(bool includeTableName = false) {
      string RetVal = "ProfileGUID";
      if (includeTableName)
        RetVal= $"CoreDisplayProfile.{RetVal}";
      return RetVal;
    }
    /// <summary>
    /// DisplayGUID
    ///</summary>
    public string FnDisplayGUID(bool includeTableName = false) {
      string RetVal = "DisplayGUID";
      if (includeTableName)
        RetVal= $"CoreDisplayProfile.{RetVal}";
      return RetVal;
    }
    /// <summary>
    /// Standard_Field_Name
    ///</summary>
    public string FnStandardFieldName(bool includeTableName = false) {
      string RetVal = "Standard_Field_Name";
      // FnStandardFieldName(true) returns "CoreDisplayProfile.Standard_Field_Name"; false returns
      // "Standard_Field_Name".
      if (includeTableName)
        RetVal= $"CoreDisplayProfile.{RetVal}";
      return RetVal;
    }
    /// <summary>
    /// Visible
    ///</summary>
    public string FnVisible(bool includeTableName = false) {
      string RetVal = "Visible";
      if (includeTableName)
        RetVal= $"CoreDisplayProfile.{RetVal}";
      return RetVal;
    }
    /// <summary>
    /// Read_Only
    ///</summary>
    public string FnReadOnly(bool includeTableName = false) {
      string RetVal = "Read_Only";
      // FnReadOnly returns the underscored column "Read_Only", not the property name ReadOnly.
      if (includeTableName)
        RetVal= $"CoreDisplayProfile.{RetVal}";
      return RetVal;
    }
  }
  /// <summary>
  /// The class-level key lists DisplayGUID, ProfileGUID and Standard_Field_Name, and the same three
  /// properties carry the property-level PrimaryKey marker; the two must stay in agreement when the
  /// key changes. GUID has column mappings but no key marker.
  /// </summary>
  [Serializable]
  [TableOrView("CoreDisplayProfile")]
  [TableName("CoreDisplayProfile")]
  [Unique.Lib.NPoco.PrimaryKey("DisplayGUID,ProfileGUID,Standard_Field_Name")]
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
    /// ProfileGUID
    ///</summary>
    [Unique.Utilities.DTO.Reflection.PrimaryKey]
    [Unique.Lib.NPoco.Column("ProfileGUID")]
    [Unique.Utilities.DTO.Reflection.Column("ProfileGUID")]
    public Guid ProfileGUID { get; set; }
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
    /// Read_Only
    ///</summary>
    [Unique.Lib.NPoco.Column("Read_Only")]
    [Unique.Utilities.DTO.Reflection.Column("Read_Only")]
    public bool ReadOnly { get; set; }

    /// <summary>
    /// Shallow copy by MemberwiseClone; since every property is a Guid, bool or string, the copy
    /// shares no mutable state with the original.
    /// </summary>
    public DTOBasic Copy()
    {
       DTOBasic RetVal=(DTOBasic)this.MemberwiseClone();
       return RetVal;
    }
  }
}
