using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.ServiceManagerRunTime
{
  /// <summary>
  /// Names for ServiceManagerRunTime. The column "Desired_Run_Date_and_Time" has a lowercase "and",
  /// which the property DesiredRunDateandTime also keeps.
  /// </summary>
  public class SchemaDef
  {
    #region [ Constants ]
    /// <summary>
    /// Constant text for table name.
    /// </summary>
    public const string TableOrViewName = "ServiceManagerRunTime";
    /// <summary>
    /// Constant text for field name.
    /// </summary>
    public const string FdGUID = "GUID";
    /// <summary>
    /// Constant text for field name.
    /// </summary>
    public const string FdServiceManagerGUID = "ServiceManagerGUID";
    /// <summary>
    /// Constant text for field name.
    /// </summary>
    public const string FdDesiredRunDateandTime = "Desired_Run_Date_and_Time";
    #endregion
  }
}
