using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.ServiceManagerStatus
{
  /// <summary>
  /// Table and column names for ServiceManagerStatus. This table has no GUID column;
  /// ServiceManagerGUID is the key. Each value must equal the Column attribute on the matching
  /// DTOBasic property.
  /// </summary>
  public class SchemaDef
  {
    #region [ Constants ]
    /// <summary>
    /// Constant text for table name.
    /// </summary>
    public const string TableOrViewName = "ServiceManagerStatus";
    /// <summary>
    /// Constant text for field name.
    /// </summary>
    public const string FdServiceManagerGUID = "ServiceManagerGUID";
    /// <summary>
    /// Constant text for field name.
    /// </summary>
    public const string FdDateLastStarted = "Date_Last_Started";
    /// <summary>
    /// Constant text for field name.
    /// </summary>
    public const string FdDateLastCompleted = "Date_Last_Completed";
    /// <summary>
    /// Constant text for field name.
    /// </summary>
    public const string FdLastReportedStatus = "Last_Reported_Status";
    /// <summary>
    /// Constant text for field name.
    /// </summary>
    public const string FdStatusLastUpdatedDate = "Status_Last_Updated_Date";
    /// <summary>
    /// Constant text for field name.
    /// </summary>
    public const string FdProcessCurrentRecord = "Process_Current_Record";
    /// <summary>
    /// Constant text for field name.
    /// </summary>
    public const string FdTotalRecordsToProcess = "Total_Records_To_Process";
    /// <summary>
    /// Constant text for field name.
    /// </summary>
    public const string FdAdditionalProcessInformation = "Additional_Process_Information";
    /// <summary>
    /// Constant text for field name.
    /// </summary>
    public const string FdNextExpectedProcessRunTime = "Next_Expected_Process_Run_Time";
    #endregion
  }
}
