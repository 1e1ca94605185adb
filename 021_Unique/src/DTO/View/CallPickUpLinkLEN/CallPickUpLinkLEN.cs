using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using System.ComponentModel.DataAnnotations;

namespace Unique.DTO.View.CallPickUpLinkLEN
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
    public const string TableOrViewName = "CallPickUpLinkLEN";
    /// <summary>
    /// These four names must stay in step with the SchemaName methods below. They are the only
    /// source for this view's column names in this namespace.
    /// </summary>
    public const string FdGUID = "GUID";
    public const string FdCallPickupName = "Call_Pickup_Name";
    /// <summary>
    /// The name is used exactly as it stands, including its casing.
    /// </summary>
    public const string FdLowestLinkLEN = "Lowest_Link_LEN";
    public const string FdSwitchGUID = "SwitchGUID";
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
      // This must return the same text as SchemaDef.TableOrViewName.
      return "CallPickUpLinkLEN";
    }
    /// <summary>
    /// Return the column name of GUID 
    /// </summary>
    /// <param name="includeTableName">flag to include the table name</param>
    /// <returns>String of column name</returns>
    public string FnGUID(bool includeTableName = false)
    {
      string strColName = "GUID";
      // For example, FnGUID(true) gives "CallPickUpLinkLEN.GUID". The prefix is joined without
      // quoting.
      if (includeTableName) strColName = "CallPickUpLinkLEN." + strColName;
      return strColName;
    }
    /// <summary>
    /// Return the column name of CallPickupName 
    /// </summary>
    /// <param name="includeTableName">flag to include the table name</param>
    /// <returns>String of column name</returns>
    public string FnCallPickupName(bool includeTableName = false)
    {
      string strColName = "Call_Pickup_Name";
      if (includeTableName) strColName = "CallPickUpLinkLEN." + strColName;
      return strColName;
    }
    /// <summary>
    /// Return the column name of LowestLinkLEN 
    /// </summary>
    /// <param name="includeTableName">flag to include the table name</param>
    /// <returns>String of column name</returns>
    public string FnLowestLinkLEN(bool includeTableName = false)
    {
      string strColName = "Lowest_Link_LEN";
      if (includeTableName) strColName = "CallPickUpLinkLEN." + strColName;
      return strColName;
    }
    /// <summary>
    /// Return the column name of SwitchGUID 
    /// </summary>
    /// <param name="includeTableName">flag to include the table name</param>
    /// <returns>String of column name</returns>
    public string FnSwitchGUID(bool includeTableName = false)
    {
      string strColName = "SwitchGUID";
      // SwitchGUID also appears in the call record views. When this view is joined with them, pass
      // true so the column is not ambiguous.
      if (includeTableName) strColName = "CallPickUpLinkLEN." + strColName;
      return strColName;
    }
    #endregion
  }
}
