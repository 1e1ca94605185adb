/*
 * Gives the column names of the CoreDisplayFieldPositionUser table in two forms: compile-time
 * string constants in SchemaDef, and methods in SchemaName that can also return each name prefixed
 * with the table. Both classes spell every name out literally, so renaming a column means editing
 * the matching constant and method together.
 */
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
namespace Unique.DTO.Table.CoreDisplayFieldPositionUser
{
    /// <summary>
    /// Constants can serve where a compile-time value is required, such as attribute arguments or
    /// switch labels; they hold the bare column names with no table prefix.
    /// </summary>
    public class SchemaDef
    {
        #region field name constants
        public const string TableOrViewName = "CoreDisplayFieldPositionUser";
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
        /// Display_Position
        ///</summary>
        public const string FdDisplayPosition = "Display_Position"; 
        #endregion
    }
  public class SchemaName
  {
    /// <summary>
    /// This is an instance method, so callers need a SchemaName object. Each Fn method below
    /// repeats the table name in its own interpolation rather than calling this method.
    /// </summary>
    public string TableOrViewName() { return "CoreDisplayFieldPositionUser"; }
    /// <summary>
    /// GUID
    ///</summary>
    public string FnGUID(bool includeTableName = false) {
      string RetVal = "GUID";
      // With the default false the bare "GUID" is returned; true prefixes the table name and a
      // dot, giving "CoreDisplayFieldPositionUser.GUID".
      if (includeTableName)
        RetVal= $"CoreDisplayFieldPositionUser.{RetVal}";
      return RetVal;
    }
    /// <summary>
    /// UserGUID
    ///</summary>
    public string FnUserGUID(bool includeTableName = false) {
      string RetVal = "UserGUID";
      if (includeTableName)
        RetVal= $"CoreDisplayFieldPositionUser.{RetVal}";
      return RetVal;
    }
    /// <summary>
    /// DisplayGUID
    ///</summary>
    public string FnDisplayGUID(bool includeTableName = false) {
      string RetVal = "DisplayGUID";
      if (includeTableName)
        RetVal= $"CoreDisplayFieldPositionUser.{RetVal}";
      return RetVal;
    }
    /// <summary>
    /// Standard_Field_Name
    ///</summary>
    public string FnStandardFieldName(bool includeTableName = false) {
      string RetVal = "Standard_Field_Name";
      if (includeTableName)
        RetVal= $"CoreDisplayFieldPositionUser.{RetVal}";
      return RetVal;
    }
    /// <summary>
    /// Display_Position
    ///</summary>
    public string FnDisplayPosition(bool includeTableName = false) {
      string RetVal = "Display_Position";
      // Example: FnDisplayPosition(true) yields "CoreDisplayFieldPositionUser.Display_Position",
      // with an underscore that the property-style name DisplayPosition lacks.
      if (includeTableName)
        RetVal= $"CoreDisplayFieldPositionUser.{RetVal}";
      return RetVal;
    }
  }
}
