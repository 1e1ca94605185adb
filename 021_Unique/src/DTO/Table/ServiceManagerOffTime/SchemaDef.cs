using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.ServiceManagerOffTime
{
  /// <summary>
  /// Names for ServiceManagerOffTime. The owner column is "ServiceGUID", not "ServiceManagerGUID"
  /// as in the other service tables, so joins must use this name.
  /// </summary>
  public class SchemaDef
  {
    #region [ Constants ]
    /// <summary>
    /// Constant text for table name.
    /// </summary>
    public const string TableOrViewName = "ServiceManagerOffTime";
    /// <summary>
    /// Constant text for field name.
    /// </summary>
    public const string FdGUID = "GUID";
    /// <summary>
    /// Constant text for field name.
    /// </summary>
    public const string FdServiceGUID = "ServiceGUID";
    /// <summary>
    /// Constant text for field name.
    /// </summary>
    public const string FdDayOfWeek = "Day_Of_Week";
    /// <summary>
    /// Constant text for field name.
    /// </summary>
    public const string FdOffStartHour = "Off_Start_Hour";
    /// <summary>
    /// Constant text for field name.
    /// </summary>
    public const string FdOffStartMinute = "Off_Start_Minute";
    /// <summary>
    /// Constant text for field name.
    /// </summary>
    public const string FdOffEndHour = "Off_End_Hour";
    /// <summary>
    /// Constant text for field name.
    /// </summary>
    public const string FdOffEndMinute = "Off_End_Minute";
    #endregion
  }
}
