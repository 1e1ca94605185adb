/*
 * Gives the column names of the tblPreventiveMaintenanceJobSchedule table, a field-by-field
 * comparison of two DTOBasic rows and a generic query helper. SchemaName returns each column name
 * either bare or prefixed with the table name, and repeats the table literal in every method.
 * Compare.IsMatch checks ten properties in a fixed order. Query inherits its shared members from
 * CommonTableQuery<DTOBasic>, and GetHelper returns an InstanceTableQuery typed on DTOBasic and
 * this SchemaName.
 */
using System.Data.SqlTypes;

using System.Runtime;

using Unique.CoreBase.Root;

using Unique.CoreBase.Root.DAOCore.DAODataCommand;


using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.PreventiveMaintenanceJobSchedule
{
  public class SchemaName
  {
    /// <summary>
    /// The SQL table name has a "tbl" prefix that the namespace does not, so SQL should take the
    /// name from this method and not from the namespace.
    /// </summary>
    public string TableOrViewName()
    {
      return "tblPreventiveMaintenanceJobSchedule";
    }

    /// <summary>
    /// With includeTableName set, the table name and a dot are prefixed, e.g.
    /// "tblPreventiveMaintenanceJobSchedule.GUID", which keeps a column unambiguous when several
    /// tables are joined. No quoting or brackets are added.
    /// </summary>
    public string FnGUID(bool includeTableName = false)
    {
      string key = "GUID";
      
      if (includeTableName)
      {
        key = "tblPreventiveMaintenanceJobSchedule" + "." + key;
      }

      return key;
    }

    public string FnPreventiveMaintenanceJobMainGUID(bool includeTableName = false)
    {
      string key = "PreventiveMaintenanceJobMainGUID";
      
      if (includeTableName)
      {
        key = "tblPreventiveMaintenanceJobSchedule" + "." + key;
      }

      return key;
    }

    public string FnScheduledStartTime(bool includeTableName = false)
    {
      string key = "Scheduled_Start_Time";
      
      if (includeTableName)
      {
        key = "tblPreventiveMaintenanceJobSchedule" + "." + key;
      }

      return key;
    }

    public string FnScheduledMonth(bool includeTableName = false)
    {
      string key = "Scheduled_Month";
      
      if (includeTableName)
      {
        key = "tblPreventiveMaintenanceJobSchedule" + "." + key;
      }

      return key;
    }

    /// <summary>
    /// The method name uses a lowercase "of" and drops underscores. The column is
    /// "Scheduled_Day_of_Month", and FnScheduledDayofMonth(true) returns
    /// "tblPreventiveMaintenanceJobSchedule.Scheduled_Day_of_Month".
    /// </summary>
    public string FnScheduledDayofMonth(bool includeTableName = false)
    {
      string key = "Scheduled_Day_of_Month";
      
      if (includeTableName)
      {
        key = "tblPreventiveMaintenanceJobSchedule" + "." + key;
      }

      return key;
    }

    public string FnScheduledDayofWeek(bool includeTableName = false)
    {
      string key = "Scheduled_Day_of_Week";
      
      if (includeTableName)
      {
        key = "tblPreventiveMaintenanceJobSchedule" + "." + key;
      }

      return key;
    }

    public string FnScheduledWeekofMonth(bool includeTableName = false)
    {
      string key = "Scheduled_Week_of_Month";
      
      if (includeTableName)
      {
        key = "tblPreventiveMaintenanceJobSchedule" + "." + key;
      }

      return key;
    }

    /// <summary>
    /// Returns "Recurrence_Skip_Count", or the same name with
    /// "tblPreventiveMaintenanceJobSchedule." in front.
    /// </summary>
    public string FnRecurrenceSkipCount(bool includeTableName = false)
    {
      string key = "Recurrence_Skip_Count";
      
      if (includeTableName)
      {
        key = "tblPreventiveMaintenanceJobSchedule" + "." + key;
      }

      return key;
    }

    public string FnInitialStartDate(bool includeTableName = false)
    {
      string key = "Initial_Start_Date";
      
      if (includeTableName)
      {
        key = "tblPreventiveMaintenanceJobSchedule" + "." + key;
      }

      return key;
    }

    public string FnEndByDate(bool includeTableName = false)
    {
      string key = "End_By_Date";
      
      if (includeTableName)
      {
        key = "tblPreventiveMaintenanceJobSchedule" + "." + key;
      }

      return key;
    }
}
  public class Compare
  {
    /// <summary>
    /// o(1)
    /// </summary>
    public static bool IsMatch(DTOBasic first, DTOBasic second)
    {
      // Checks run in declared order and return at the first differing property. A null argument
      // throws NullReferenceException here.
      if (first.GUID != second.GUID)
        return false;
      if (first.PreventiveMaintenanceJobMainGUID != second.PreventiveMaintenanceJobMainGUID)
        return false;
      if (first.ScheduledStartTime != second.ScheduledStartTime)
        return false;
      if (first.ScheduledMonth != second.ScheduledMonth)
        return false;
      if (first.ScheduledDayofMonth != second.ScheduledDayofMonth)
        return false;
      if (first.ScheduledDayofWeek != second.ScheduledDayofWeek)
        return false;
      if (first.ScheduledWeekofMonth != second.ScheduledWeekofMonth)
        return false;
      if (first.RecurrenceSkipCount != second.RecurrenceSkipCount)
        return false;
      if (first.InitialStartDate != second.InitialStartDate)
        return false;
      if (first.EndByDate != second.EndByDate)
        return false;

      // Reached only when all ten properties agree, GUID included.
      return true;
    }
}
  public class Query : CommonTableQuery<DTOBasic>
  {
    /// <summary>
    /// Creates a new helper on every call. None is cached.
    /// </summary>
    public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
    {
      return new InstanceTableQuery<DTOBasic, SchemaName>();
    }
}
}
