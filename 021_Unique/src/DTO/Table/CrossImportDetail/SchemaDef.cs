/*
 * Describes the CrossImportDetail table to the data layer. SchemaDef holds the ten column names as
 * constants; SchemaName returns the same names, bare or prefixed with "CrossImportDetail.", one
 * method per column; DTOBasic is the mapped row, keyed by its GUID. GUID, CrossConnectGUID and
 * TerminalGUID are plain Guid values, while the rest are nullable types or a string. A column
 * change has to be made in the constant, the Fn method, the property and its two Column
 * attributes.
 */
using Unique.Lib.NPoco;
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
namespace Unique.DTO.Table.CrossImportDetail
{
    /// <summary>
    /// Constant names drop the underscores of the column names, e.g. FdTerminalPosition holds
    /// "Terminal_Position", so look up a column here rather than building it from a property name.
    /// </summary>
    public class SchemaDef
    {
        #region field name constants
        public const string TableOrViewName = "CrossImportDetail";
        /// <summary>
        /// GUID
        ///</summary>
        public const string FdGUID = "GUID"; 
        /// <summary>
        /// CrossConnectGUID
        ///</summary>
        public const string FdCrossConnectGUID = "CrossConnectGUID"; 
        /// <summary>
        /// TerminalGUID
        ///</summary>
        public const string FdTerminalGUID = "TerminalGUID"; 
        /// <summary>
        /// Terminal_Position
        ///</summary>
        public const string FdTerminalPosition = "Terminal_Position"; 
        /// <summary>
        /// ConnectionPathGUID
        ///</summary>
        public const string FdConnectionPathGUID = "ConnectionPathGUID"; 
        /// <summary>
        /// Path_Position
        ///</summary>
        public const string FdPathPosition = "Path_Position"; 
        /// <summary>
        /// Channel_Number
        ///</summary>
        public const string FdChannelNumber = "Channel_Number"; 
        /// <summary>
        /// PathUsageGUID
        ///</summary>
        public const string FdPathUsageGUID = "PathUsageGUID"; 
        /// <summary>
        /// Import_Status
        ///</summary>
        public const string FdImportStatus = "Import_Status"; 
        /// <summary>
        /// Import_Notes
        ///</summary>
        public const string FdImportNotes = "Import_Notes"; 
        #endregion
    }
  /// <summary>
  /// One method per column and no fields, so a single object gives the same answers wherever it is
  /// used.
  /// </summary>
  public class SchemaName
  {
    /// <summary>
    /// Every Fn method repeats "CrossImportDetail" in its interpolation instead of calling this
    /// method.
    /// </summary>
    public string TableOrViewName() { return "CrossImportDetail"; }
    /// <summary>
    /// GUID
    ///</summary>
    public string FnGUID(bool includeTableName = false) {
      string RetVal = "GUID";
      // With includeTableName true the result is "CrossImportDetail.GUID"; with the default false
      // it is "GUID".
      if (includeTableName)
        RetVal= $"CrossImportDetail.{RetVal}";
      return RetVal;
    }
    /// <summary>
    /// CrossConnectGUID
    ///</summary>
    public string FnCrossConnectGUID(bool includeTableName = false) {
      // FnCrossConnectGUID(true) gives "CrossImportDetail.CrossConnectGUID"; the same column name
      // is the key of CrossJack.
      string RetVal = "CrossConnectGUID";
      if (includeTableName)
        RetVal= $"CrossImportDetail.{RetVal}";
      return RetVal;
    }
    /// <summary>
    /// TerminalGUID
    ///</summary>
    public string FnTerminalGUID(bool includeTableName = false) {
      string RetVal = "TerminalGUID";
      if (includeTableName)
        RetVal= $"CrossImportDetail.{RetVal}";
      return RetVal;
    }
    /// <summary>
    /// Terminal_Position
    ///</summary>
    public string FnTerminalPosition(bool includeTableName = false) {
      // Returns the underscored column name "Terminal_Position", not the property name
      // TerminalPosition.
      string RetVal = "Terminal_Position";
      if (includeTableName)
        RetVal= $"CrossImportDetail.{RetVal}";
      return RetVal;
    }
    /// <summary>
    /// ConnectionPathGUID
    ///</summary>
    public string FnConnectionPathGUID(bool includeTableName = false) {
      string RetVal = "ConnectionPathGUID";
      if (includeTableName)
        RetVal= $"CrossImportDetail.{RetVal}";
      return RetVal;
    }
    /// <summary>
    /// Path_Position
    ///</summary>
    public string FnPathPosition(bool includeTableName = false) {
      string RetVal = "Path_Position";
      if (includeTableName)
        RetVal= $"CrossImportDetail.{RetVal}";
      return RetVal;
    }
    /// <summary>
    /// Channel_Number
    ///</summary>
    public string FnChannelNumber(bool includeTableName = false) {
      // Example: FnChannelNumber(true) yields "CrossImportDetail.Channel_Number".
      string RetVal = "Channel_Number";
      if (includeTableName)
        RetVal= $"CrossImportDetail.{RetVal}";
      return RetVal;
    }
    /// <summary>
    /// PathUsageGUID
    ///</summary>
    public string FnPathUsageGUID(bool includeTableName = false) {
      string RetVal = "PathUsageGUID";
      if (includeTableName)
        RetVal= $"CrossImportDetail.{RetVal}";
      return RetVal;
    }
    /// <summary>
    /// Import_Status
    ///</summary>
    public string FnImportStatus(bool includeTableName = false) {
      // Import_Status maps to a byte? property, so any value it carries lies in 0 to 255 or is
      // null.
      string RetVal = "Import_Status";
      if (includeTableName)
        RetVal= $"CrossImportDetail.{RetVal}";
      return RetVal;
    }
    /// <summary>
    /// Import_Notes
    ///</summary>
    public string FnImportNotes(bool includeTableName = false) {
      // Import_Notes is the only text column of the table; the others are numbers or Guids.
      string RetVal = "Import_Notes";
      if (includeTableName)
        RetVal= $"CrossImportDetail.{RetVal}";
      return RetVal;
    }
  }
  /// <summary>
  /// Class and property attributes agree that GUID alone is the key. TerminalPosition, PathPosition
  /// and ChannelNumber are int?, ConnectionPathGUID and PathUsageGUID are Guid?, ImportStatus is
  /// byte? and ImportNotes is a string, so each of these can hold null.
  /// </summary>
  [Serializable]
  [TableOrView("CrossImportDetail")]
  [TableName("CrossImportDetail")]
  [Unique.Lib.NPoco.PrimaryKey("GUID")]
  [ExplicitColumns]
  public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, GUIDField
  {

    /// <summary>
    /// GUID
    ///</summary>
    [Unique.Utilities.DTO.Reflection.PrimaryKey]
    [Unique.Lib.NPoco.Column("GUID")]
    [Unique.Utilities.DTO.Reflection.Column("GUID")]
    public Guid GUID { get; set; }
    /// <summary>
    /// CrossConnectGUID
    ///</summary>
    [Unique.Lib.NPoco.Column("CrossConnectGUID")]
    [Unique.Utilities.DTO.Reflection.Column("CrossConnectGUID")]
    public Guid CrossConnectGUID { get; set; }
    /// <summary>
    /// TerminalGUID
    ///</summary>
    [Unique.Lib.NPoco.Column("TerminalGUID")]
    [Unique.Utilities.DTO.Reflection.Column("TerminalGUID")]
    public Guid TerminalGUID { get; set; }
    /// <summary>
    /// Terminal_Position
    ///</summary>
    [Unique.Lib.NPoco.Column("Terminal_Position")]
    [Unique.Utilities.DTO.Reflection.Column("Terminal_Position")]
    public int? TerminalPosition { get; set; }
    /// <summary>
    /// ConnectionPathGUID
    ///</summary>
    [Unique.Lib.NPoco.Column("ConnectionPathGUID")]
    [Unique.Utilities.DTO.Reflection.Column("ConnectionPathGUID")]
    public Guid? ConnectionPathGUID { get; set; }
    /// <summary>
    /// Path_Position
    ///</summary>
    [Unique.Lib.NPoco.Column("Path_Position")]
    [Unique.Utilities.DTO.Reflection.Column("Path_Position")]
    public int? PathPosition { get; set; }
    /// <summary>
    /// Channel_Number
    ///</summary>
    [Unique.Lib.NPoco.Column("Channel_Number")]
    [Unique.Utilities.DTO.Reflection.Column("Channel_Number")]
    public int? ChannelNumber { get; set; }
    /// <summary>
    /// PathUsageGUID
    ///</summary>
    [Unique.Lib.NPoco.Column("PathUsageGUID")]
    [Unique.Utilities.DTO.Reflection.Column("PathUsageGUID")]
    public Guid? PathUsageGUID { get; set; }
    /// <summary>
    /// Import_Status
    ///</summary>
    [Unique.Lib.NPoco.Column("Import_Status")]
    [Unique.Utilities.DTO.Reflection.Column("Import_Status")]
    public byte? ImportStatus { get; set; }
    /// <summary>
    /// Import_Notes
    ///</summary>
    [Unique.Lib.NPoco.Column("Import_Notes")]
    [Unique.Utilities.DTO.Reflection.Column("Import_Notes")]
    public string ImportNotes { get; set; }

    /// <summary>
    /// MemberwiseClone copies each property into a new object; every property here is a value type,
    /// a nullable value type or an immutable string, so editing the copy does not change the
    /// original.
    /// </summary>
    public DTOBasic Copy()
    {
       DTOBasic RetVal=(DTOBasic)this.MemberwiseClone();
       return RetVal;
    }
  }
}
