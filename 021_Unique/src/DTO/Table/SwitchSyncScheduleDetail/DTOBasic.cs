/*
 * Maps one SwitchSyncScheduleDetail row onto a serializable object filled through the NPoco
 * attributes on its explicitly marked columns. It also implements ISchedule explicitly: ParentGUID
 * and the interface's Copy are reachable only through an ISchedule reference, and both forward to
 * members of this class. The ISchedule parent is therefore the record named by
 * SwitchSyncScheduleMainGUID.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.Table.SwitchSyncScheduleDetail
{
    [Serializable]
    [TableOrView("SwitchSyncScheduleDetail")]
        [Unique.Lib.NPoco.TableName("SwitchSyncScheduleDetail")]
        [Unique.Lib.NPoco.PrimaryKey("GUID")]
        [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic : ISchedule, IDTOBase, GUIDField
    {
        #region Interface IDTOBase
        #pragma warning disable 1591
        /// <summary>
        /// ParentGUID has no storage of its own. Reading it returns SwitchSyncScheduleMainGUID, and
        /// setting it writes that column property, so code holding an ISchedule can point the entry
        /// at another main record.
        /// </summary>
        System.Guid  ISchedule.ParentGUID 
        {
            get
            {
                return SwitchSyncScheduleMainGUID;
            }
            set
            {
                SwitchSyncScheduleMainGUID = value;
            }
        }

		/// <summary>
		/// Returns the shallow clone from Copy below, typed as ISchedule. Since every property is a
		/// value type or an immutable string, the clone shares no mutable state with the original.
		/// </summary>
		ISchedule ISchedule.Copy()
		{
			return Copy();
		}


		#pragma warning restore 1591
        #endregion Interface IDTOBase
        
        #region Fields
        [PrimaryKey]
        [Column("GUID")]        
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }
        
        [Column("SwitchSyncScheduleMainGUID")]        
        [Unique.Lib.NPoco.Column("SwitchSyncScheduleMainGUID")]
        public System.Guid SwitchSyncScheduleMainGUID { get; set; }
        
        [Column("Scheduled_Start_Time")]        
        [Unique.Lib.NPoco.Column("Scheduled_Start_Time")]
        public string ScheduledStartTime { get; set; }
        
        /// <summary>
        /// ScheduledMonth, ScheduledDayofWeek and ScheduledWeekofMonth are plain bytes that read 0
        /// when unset; ScheduledDayofMonth and RecurrenceSkipCount are nullable and can hold NULL.
        /// </summary>
        [Column("Scheduled_Month")]        
        [Unique.Lib.NPoco.Column("Scheduled_Month")]
        public byte ScheduledMonth { get; set; }
        
        [Column("Scheduled_Day_of_Month")]
        [Unique.Lib.NPoco.Column("Scheduled_Day_of_Month")]
        public byte? ScheduledDayofMonth { get; set; }
        
        [Column("Scheduled_Day_of_Week")]        
        [Unique.Lib.NPoco.Column("Scheduled_Day_of_Week")]
        public byte ScheduledDayofWeek { get; set; }
        
        [Column("Scheduled_Week_of_Month")]        
        [Unique.Lib.NPoco.Column("Scheduled_Week_of_Month")]
        public byte ScheduledWeekofMonth { get; set; }
        
        [Column("Recurrence_Skip_Count")]
        [Unique.Lib.NPoco.Column("Recurrence_Skip_Count")]
        public byte? RecurrenceSkipCount { get; set; }
        
        [Column("Initial_Start_Date")]        
        [Unique.Lib.NPoco.Column("Initial_Start_Date")]
        public System.DateTime InitialStartDate { get; set; }
        
        [Column("End_By_Date")]
        [Unique.Lib.NPoco.Column("End_By_Date")]
        public System.DateTime? EndByDate { get; set; }

        #endregion Fields

        #region Custom Methods
        
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

        #endregion Custom Methods

    }
}
