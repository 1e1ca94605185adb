/*
 * Maps one row of ServiceManagerStatus to a serializable object keyed by ServiceManagerGUID rather
 * than a GUID of its own. It holds the last start, completion and status-update times, a status
 * byte, progress counters, free text and the next expected run time. Every field except the key is
 * nullable.
 */
using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.ServiceManagerStatus
{
  /// <summary>
  /// Unlike the sibling row classes, this one does not implement GUIDField; its primary key column
  /// is ServiceManagerGUID.
  /// </summary>
  [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("ServiceManagerStatus")]
  [TableName("ServiceManagerStatus")]
  [PrimaryKey("ServiceManagerGUID")]
  [ExplicitColumns]
  [Serializable]
  public class DTOBasic
  : IDTOBase
  {
    #region [ Properties ]
    [Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute]
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("ServiceManagerGUID")]
    [Column("ServiceManagerGUID")]
    public System.Guid ServiceManagerGUID { get; set; }
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Date_Last_Started")]
    [Column("Date_Last_Started")]
    public System.DateTime? DateLastStarted { get; set; }
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Date_Last_Completed")]
    [Column("Date_Last_Completed")]
    public System.DateTime? DateLastCompleted { get; set; }
    /// <summary>
    /// Nullable byte, so the status is either a value from 0 to 255 or absent.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Last_Reported_Status")]
    [Column("Last_Reported_Status")]
    public System.Byte? LastReportedStatus { get; set; }
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Status_Last_Updated_Date")]
    [Column("Status_Last_Updated_Date")]
    public System.DateTime? StatusLastUpdatedDate { get; set; }
    /// <summary>
    /// Both counters are nullable ints, and nothing here keeps the current record within the total;
    /// a reader computing progress from them must handle null and a zero total.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Process_Current_Record")]
    [Column("Process_Current_Record")]
    public System.Int32? ProcessCurrentRecord { get; set; }
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Total_Records_To_Process")]
    [Column("Total_Records_To_Process")]
    public System.Int32? TotalRecordsToProcess { get; set; }
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Additional_Process_Information")]
    [Column("Additional_Process_Information")]
    public System.String AdditionalProcessInformation { get; set; }
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Next_Expected_Process_Run_Time")]
    [Column("Next_Expected_Process_Run_Time")]
    public System.DateTime? NextExpectedProcessRunTime { get; set; }
    #endregion
    #region [ Methods ]
    /// <summary>
    /// Creates a new copy of this instance.
    /// </summary>
    public DTOBasic Copy()
    {
      // Shallow copy; the only reference field is an immutable string, so changing the copy's
      // properties leaves this instance unchanged.
      return (DTOBasic)this.MemberwiseClone();
    }
    #endregion
  }
}
