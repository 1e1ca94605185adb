using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using System.ComponentModel.DataAnnotations;

namespace Unique.DTO.View.CallRecordLastCall
{
  /// <summary>
  /// SchemaDef which defined all the column name of table or view object
  /// </summary>
  public partial class SchemaDef
  {
    #region Table or View Name
    /// <summary>
    /// the initial table name assign by table or view schema
    /// </summary>
    public const string TableOrViewName = "CallRecordLastCall";
    /// <summary>
    /// These names must match the strings in SchemaName and in the DTOBasic attributes exactly.
    /// Nothing links them at compile time.
    /// </summary>
    public const string FdDirectoryNumber = "Directory_Number";
    public const string FdLastCall = "Last_Call";
    #endregion
  }

  /// <summary>
  /// Schema Name including table and column names
  /// </summary>
  public partial class SchemaName
  {
    #region Table or View Name
    /// <summary>
    /// Return the table name in string type
    /// </summary>
    /// <returns>table name in string type</returns>
    public string TableOrViewName()
    {
      return "CallRecordLastCall";
    }
    /// <summary>
    /// Return the column name of DirectoryNumber 
    /// </summary>
    /// <param name="includeTableName">flag to include the table name</param>
    /// <returns>String of column name</returns>
    public string FnDirectoryNumber(bool includeTableName = false)
    {
      string strColName = "Directory_Number";
      // With includeTableName true the result is "CallRecordLastCall.Directory_Number". The prefix
      // is joined as is, with no quoting or brackets.
      if (includeTableName) strColName = "CallRecordLastCall." + strColName;
      return strColName;
    }
    /// <summary>
    /// Return the column name of LastCall 
    /// </summary>
    /// <param name="includeTableName">flag to include the table name</param>
    /// <returns>String of column name</returns>
    public string FnLastCall(bool includeTableName = false)
    {
      string strColName = "Last_Call";
      if (includeTableName) strColName = "CallRecordLastCall." + strColName;
      return strColName;
    }
    #endregion
  }
  /// <summary>
  /// DTOBasic for CallRecordLastCall
  /// </summary>
  [TableOrView("CallRecordLastCall")]
  [TableName("CallRecordLastCall")]
  [ExplicitColumns]
  [Serializable()]
  public partial class DTOBasic : IDTOBase
  {
    /// <summary>
    /// This view has no GUID column, so this type does not implement GUIDField. The directory
    /// number is text and may be null.
    /// </summary>
    [Unique.Lib.NPoco.Column("Directory_Number")]
    [Unique.Utilities.DTO.Reflection.Column("Directory_Number")]
    public string DirectoryNumber { get; set; } //Directory_Number

    [Unique.Lib.NPoco.Column("Last_Call")]
    [Unique.Utilities.DTO.Reflection.Column("Last_Call")]
    public System.DateTime? LastCall { get; set; } //Last_Call

    public DTOBasic Copy()
    {
      // The copy is shallow, but it is still independent because both properties are a string and
      // a nullable DateTime.
      return (DTOBasic)this.MemberwiseClone();
    }
  }

  /// <summary>
  /// Condition class for query on CallRecordLastCall
  /// </summary>
  public partial class Query : CommonQuery<DTOBasic> { }
}
