/*
 * Describes the CoreDisplayKey table for the data layer. SchemaDef and SchemaName give its two
 * column names, and DTOBasic is the row object whose attributes map GUID and Display_Key to
 * properties, with GUID as the single key.
 */
using Unique.Lib.NPoco;
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
namespace Unique.DTO.Table.CoreDisplayKey
{
    public class SchemaDef
    {
        #region field name constants
        public const string TableOrViewName = "CoreDisplayKey";
        /// <summary>
        /// GUID
        ///</summary>
        public const string FdGUID = "GUID"; 
        /// <summary>
        /// Display_Key
        ///</summary>
        public const string FdDisplayKey = "Display_Key"; 
        #endregion
    }
  public class SchemaName
  {
    public string TableOrViewName() { return "CoreDisplayKey"; }
    /// <summary>
    /// GUID
    ///</summary>
    public string FnGUID(bool includeTableName = false) {
      string RetVal = "GUID";
      // True yields "CoreDisplayKey.GUID"; false, the default, yields "GUID".
      if (includeTableName)
        RetVal= $"CoreDisplayKey.{RetVal}";
      return RetVal;
    }
    /// <summary>
    /// Display_Key
    ///</summary>
    public string FnDisplayKey(bool includeTableName = false) {
      string RetVal = "Display_Key";
      if (includeTableName)
        RetVal= $"CoreDisplayKey.{RetVal}";
      return RetVal;
    }
  }
  /// <summary>
  /// Each property carries two Column attributes from different namespaces naming the same column,
  /// and both must change together if a column is renamed.
  /// </summary>
  [Serializable]
  [TableOrView("CoreDisplayKey")]
  [TableName("CoreDisplayKey")]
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
    /// Display_Key
    ///</summary>
    [Unique.Lib.NPoco.Column("Display_Key")]
    [Unique.Utilities.DTO.Reflection.Column("Display_Key")]
    public string DisplayKey { get; set; }

    /// <summary>
    /// MemberwiseClone gives a shallow copy, but with only a Guid and a string here, setting
    /// properties on the copy leaves the original unchanged.
    /// </summary>
    public DTOBasic Copy()
    {
       DTOBasic RetVal=(DTOBasic)this.MemberwiseClone();
       return RetVal;
    }
  }
}
