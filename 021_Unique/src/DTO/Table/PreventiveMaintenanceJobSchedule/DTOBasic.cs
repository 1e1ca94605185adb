/*
 * Maps one row of tblPreventiveMaintenanceJobSchedule, a schedule tied to a parent row through
 * PreventiveMaintenanceJobMainGUID. Besides its ten mapped columns, it implements ISchedule
 * explicitly. That interface exposes the parent key as ParentGUID and offers a Copy that returns
 * ISchedule, so code can work with schedules through ISchedule alone. ISchedule is the only base
 * interface it declares.
 */
using System;
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;
using System.Data.SqlTypes;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
namespace Unique.DTO.Table.PreventiveMaintenanceJobSchedule
{

    // Table:PreventiveMaintenanceJobSchedule
    [Unique.Lib.NPoco.TableName("tblPreventiveMaintenanceJobSchedule")]
    [Unique.Lib.NPoco.PrimaryKey("GUID" )]  //There should be a field with the same attribute of ColumnAttribute
    [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("tblPreventiveMaintenanceJobSchedule")]
    [ Unique.Lib.NPoco.ExplicitColumns ]
    [Serializable]
    public class DTOBasic:ISchedule 
    {
        /// <summary>
        /// ParentGUID and PreventiveMaintenanceJobMainGUID share one storage, so setting either one
        /// moves the schedule to another parent.
        /// </summary>
        Guid ISchedule.ParentGUID { get => PreventiveMaintenanceJobMainGUID; set => PreventiveMaintenanceJobMainGUID = value; }

        /// <summary>
        /// Inside an explicit implementation, the simple name Copy binds to the public DTOBasic
        /// Copy below and not to this method, so there is no recursion. The result is upcast to
        /// ISchedule.
        /// </summary>
        ISchedule ISchedule.Copy()
        {
            return Copy();
        }

        [Unique.Lib.NPoco.Column("GUID")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
        [PrimaryKey]
        public System.Guid GUID { set; get; }
        
        [Unique.Lib.NPoco.Column("PreventiveMaintenanceJobMainGUID")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("PreventiveMaintenanceJobMainGUID")]
        public System.Guid PreventiveMaintenanceJobMainGUID { set; get; }
        
        [Unique.Lib.NPoco.Column("Scheduled_Start_Time")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Scheduled_Start_Time")]
        public System.String ScheduledStartTime { set; get; }
        
        [Unique.Lib.NPoco.Column("Scheduled_Month")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Scheduled_Month")]
        public System.Byte ScheduledMonth { set; get; }
        
        /// <summary>
        /// This is nullable, unlike ScheduledMonth, ScheduledDayofWeek and ScheduledWeekofMonth, so
        /// a missing day of month stays null instead of defaulting to 0.
        /// </summary>
        [Unique.Lib.NPoco.Column("Scheduled_Day_of_Month")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Scheduled_Day_of_Month")]
        public System.Byte? ScheduledDayofMonth { set; get; }
        
        [Unique.Lib.NPoco.Column("Scheduled_Day_of_Week")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Scheduled_Day_of_Week")]
        public System.Byte ScheduledDayofWeek { set; get; }
        
        [Unique.Lib.NPoco.Column("Scheduled_Week_of_Month")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Scheduled_Week_of_Month")]
        public System.Byte ScheduledWeekofMonth { set; get; }
        
        [Unique.Lib.NPoco.Column("Recurrence_Skip_Count")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Recurrence_Skip_Count")]
        public System.Byte? RecurrenceSkipCount { set; get; }
        
        [Unique.Lib.NPoco.Column("Initial_Start_Date")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Initial_Start_Date")]
        public System.DateTime InitialStartDate { set; get; }
        
        /// <summary>
        /// A null EndByDate stays null rather than becoming a default DateTime.
        /// </summary>
        [Unique.Lib.NPoco.Column("End_By_Date")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("End_By_Date")]
        public System.DateTime? EndByDate { set; get; }
        

        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }
}
