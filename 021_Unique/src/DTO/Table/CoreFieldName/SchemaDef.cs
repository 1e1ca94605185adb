/*
 * Supplies the two CoreFieldName column names, as constants in SchemaDef and through SchemaName
 * methods that can prefix the table name.
 */
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
namespace Unique.DTO.Table.CoreFieldName
{
    public class SchemaDef
    {
        #region field name constants
        public const string TableOrViewName = "CoreFieldName";
        /// <summary>
        /// Standard_Name
        ///</summary>
        public const string FdStandardName = "Standard_Name"; 
        /// <summary>
        /// Custom_Name
        ///</summary>
        public const string FdCustomName = "Custom_Name"; 
        #endregion
    }
  public class SchemaName
  {
    /// <summary>
    /// Returns the same text that each Fn method below hardcodes as its prefix.
    /// </summary>
    public string TableOrViewName() { return "CoreFieldName"; }
    /// <summary>
    /// Standard_Name
    ///</summary>
    public string FnStandardName(bool includeTableName = false) {
      string RetVal = "Standard_Name";
      // Example: FnStandardName(true) returns "CoreFieldName.Standard_Name"; the default returns
      // "Standard_Name".
      if (includeTableName)
        RetVal= $"CoreFieldName.{RetVal}";
      return RetVal;
    }
    /// <summary>
    /// Custom_Name
    ///</summary>
    public string FnCustomName(bool includeTableName = false) {
      string RetVal = "Custom_Name";
      if (includeTableName)
        RetVal= $"CoreFieldName.{RetVal}";
      return RetVal;
    }
  }
}
