using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.ServiceManagerStatus
{
  /// <summary>
  /// Returns ServiceManagerStatus SQL names from SchemaDef, with the table prefix only on request.
  /// It holds no state.
  /// </summary>
  public class SchemaName
  {
    /// <summary>
    /// The SQL name of this structure.
    /// </summary>
    public string TableOrViewName()
    {
      // Bare table name, with no schema prefix or quoting.
      return SchemaDef.TableOrViewName;
    }
    /// <summary>
    /// Gets the SQL field name as a string for a specific field in this object.<br></br>
    /// Can be optionally provided with the table name.
    /// </summary>
    public string FnServiceManagerGUID(bool includeTableName=false)
    {
      // Key column; true gives "ServiceManagerStatus.ServiceManagerGUID".
      string fieldName = SchemaDef.FdServiceManagerGUID;
      // Joined with a single dot and no brackets. The prefix is always the table name, never an
      // alias.
      if (includeTableName) fieldName = SchemaDef.TableOrViewName+"."+fieldName;
      return fieldName;
    }
    /// <summary>
    /// Gets the SQL field name as a string for a specific field in this object.<br></br>
    /// Can be optionally provided with the table name.
    /// </summary>
    public string FnDateLastStarted(bool includeTableName=false)
    {
      // True gives "ServiceManagerStatus.Date_Last_Started".
      string fieldName = SchemaDef.FdDateLastStarted;
      if (includeTableName) fieldName = SchemaDef.TableOrViewName+"."+fieldName;
      return fieldName;
    }
    /// <summary>
    /// Gets the SQL field name as a string for a specific field in this object.<br></br>
    /// Can be optionally provided with the table name.
    /// </summary>
    public string FnDateLastCompleted(bool includeTableName=false)
    {
      // True gives "ServiceManagerStatus.Date_Last_Completed".
      string fieldName = SchemaDef.FdDateLastCompleted;
      if (includeTableName) fieldName = SchemaDef.TableOrViewName+"."+fieldName;
      return fieldName;
    }
    /// <summary>
    /// Gets the SQL field name as a string for a specific field in this object.<br></br>
    /// Can be optionally provided with the table name.
    /// </summary>
    public string FnLastReportedStatus(bool includeTableName=false)
    {
      string fieldName = SchemaDef.FdLastReportedStatus;
      if (includeTableName) fieldName = SchemaDef.TableOrViewName+"."+fieldName;
      return fieldName;
    }
    /// <summary>
    /// Gets the SQL field name as a string for a specific field in this object.<br></br>
    /// Can be optionally provided with the table name.
    /// </summary>
    public string FnStatusLastUpdatedDate(bool includeTableName=false)
    {
      string fieldName = SchemaDef.FdStatusLastUpdatedDate;
      if (includeTableName) fieldName = SchemaDef.TableOrViewName+"."+fieldName;
      return fieldName;
    }
    /// <summary>
    /// Gets the SQL field name as a string for a specific field in this object.<br></br>
    /// Can be optionally provided with the table name.
    /// </summary>
    public string FnProcessCurrentRecord(bool includeTableName=false)
    {
      // "Process_Current_Record" and "Total_Records_To_Process" are separate columns; no helper
      // here returns a combined progress value.
      string fieldName = SchemaDef.FdProcessCurrentRecord;
      if (includeTableName) fieldName = SchemaDef.TableOrViewName+"."+fieldName;
      return fieldName;
    }
    /// <summary>
    /// Gets the SQL field name as a string for a specific field in this object.<br></br>
    /// Can be optionally provided with the table name.
    /// </summary>
    public string FnTotalRecordsToProcess(bool includeTableName=false)
    {
      string fieldName = SchemaDef.FdTotalRecordsToProcess;
      if (includeTableName) fieldName = SchemaDef.TableOrViewName+"."+fieldName;
      return fieldName;
    }
    /// <summary>
    /// Gets the SQL field name as a string for a specific field in this object.<br></br>
    /// Can be optionally provided with the table name.
    /// </summary>
    public string FnAdditionalProcessInformation(bool includeTableName=false)
    {
      string fieldName = SchemaDef.FdAdditionalProcessInformation;
      if (includeTableName) fieldName = SchemaDef.TableOrViewName+"."+fieldName;
      return fieldName;
    }
    /// <summary>
    /// Gets the SQL field name as a string for a specific field in this object.<br></br>
    /// Can be optionally provided with the table name.
    /// </summary>
    public string FnNextExpectedProcessRunTime(bool includeTableName=false)
    {
      // Returns "Next_Expected_Process_Run_Time". The ServiceManagerRunTime table has its own
      // planned-time column, "Desired_Run_Date_and_Time".
      string fieldName = SchemaDef.FdNextExpectedProcessRunTime;
      if (includeTableName) fieldName = SchemaDef.TableOrViewName+"."+fieldName;
      return fieldName;
    }
  }
}
