/*
 * Lists the table name and the ten column names of tblPreventiveMaintenanceJobSchedule as const
 * strings, matching the Column attributes on DTOBasic in this namespace. A renamed column must be
 * changed in both places, and callers compiled against these consts keep the old text until they
 * are rebuilt.
 */
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;
using System.Data.SqlTypes;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.PreventiveMaintenanceJobSchedule
{
public class SchemaDef
{

        public const string TableOrViewName = "tblPreventiveMaintenanceJobSchedule"; 
         //Field Name Definition
        public const string FdGUID = "GUID"; 
        public const string FdPreventiveMaintenanceJobMainGUID = "PreventiveMaintenanceJobMainGUID"; 
        public const string FdScheduledStartTime = "Scheduled_Start_Time"; 
        public const string FdScheduledMonth = "Scheduled_Month"; 
        public const string FdScheduledDayofMonth = "Scheduled_Day_of_Month"; 
        public const string FdScheduledDayofWeek = "Scheduled_Day_of_Week"; 
        public const string FdScheduledWeekofMonth = "Scheduled_Week_of_Month"; 
        public const string FdRecurrenceSkipCount = "Recurrence_Skip_Count"; 
        public const string FdInitialStartDate = "Initial_Start_Date"; 
        public const string FdEndByDate = "End_By_Date"; 
}
}
