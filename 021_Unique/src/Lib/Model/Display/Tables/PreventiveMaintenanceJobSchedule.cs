/*
 * Maps one row of tblPreventiveMaintenanceJobSchedule, the timing settings tied to a job through
 * PreventiveMaintenanceJobMainGUID. Each setter stores the value and passes its column name to
 * MarkColumnModified. The constructor assigns a fresh Guid key, since the key is not
 * auto-incremented. The class only holds values: it computes no run dates and does not check that
 * the fields are consistent with each other.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("tblPreventiveMaintenanceJobSchedule")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class PreventiveMaintenanceJobSchedule : CairsDBRecord<PreventiveMaintenanceJobSchedule>
    {
        public PreventiveMaintenanceJobSchedule()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _PreventiveMaintenanceJobMainGUID;
        [Column("PreventiveMaintenanceJobMainGUID")]
        public System.Guid PreventiveMaintenanceJobMainGUID
        {
            get { return _PreventiveMaintenanceJobMainGUID; }
            set { _PreventiveMaintenanceJobMainGUID = value; MarkColumnModified("PreventiveMaintenanceJobMainGUID"); }
        }

        /// <summary>
        /// Stored as a string rather than a time type, so any text is accepted. Parsing it into a
        /// time is left to callers.
        /// </summary>
        private string _Scheduled_Start_Time;
        [Column("Scheduled_Start_Time")]
        public string Scheduled_Start_Time
        {
            get { return _Scheduled_Start_Time; }
            set { _Scheduled_Start_Time = value; MarkColumnModified("Scheduled_Start_Time"); }
        }

        private byte _Scheduled_Month;
        [Column("Scheduled_Month")]
        public byte Scheduled_Month
        {
            get { return _Scheduled_Month; }
            set { _Scheduled_Month = value; MarkColumnModified("Scheduled_Month"); }
        }

        /// <summary>
        /// Nullable, unlike Scheduled_Month, Scheduled_Day_of_Week and Scheduled_Week_of_Month,
        /// which read 0 when unset. Here an unset value reads null, so callers must check HasValue
        /// before using Value.
        /// </summary>
        private byte? _Scheduled_Day_of_Month;
        [Column("Scheduled_Day_of_Month")]
        public byte? Scheduled_Day_of_Month
        {
            get { return _Scheduled_Day_of_Month; }
            set { _Scheduled_Day_of_Month = value; MarkColumnModified("Scheduled_Day_of_Month"); }
        }

        private byte _Scheduled_Day_of_Week;
        [Column("Scheduled_Day_of_Week")]
        public byte Scheduled_Day_of_Week
        {
            get { return _Scheduled_Day_of_Week; }
            set { _Scheduled_Day_of_Week = value; MarkColumnModified("Scheduled_Day_of_Week"); }
        }

        private byte _Scheduled_Week_of_Month;
        [Column("Scheduled_Week_of_Month")]
        public byte Scheduled_Week_of_Month
        {
            get { return _Scheduled_Week_of_Month; }
            set { _Scheduled_Week_of_Month = value; MarkColumnModified("Scheduled_Week_of_Month"); }
        }

        /// <summary>
        /// Nullable byte, so null is kept distinct from 0, and a set value lies between 0 and 255.
        /// </summary>
        private byte? _Recurrence_Skip_Count;
        [Column("Recurrence_Skip_Count")]
        public byte? Recurrence_Skip_Count
        {
            get { return _Recurrence_Skip_Count; }
            set { _Recurrence_Skip_Count = value; MarkColumnModified("Recurrence_Skip_Count"); }
        }

        private System.DateTime _Initial_Start_Date;
        [Column("Initial_Start_Date")]
        public System.DateTime Initial_Start_Date
        {
            get { return _Initial_Start_Date; }
            set { _Initial_Start_Date = value; MarkColumnModified("Initial_Start_Date"); }
        }

        /// <summary>
        /// Nullable while Initial_Start_Date is not. Nothing here checks that the end date falls
        /// after the start date.
        /// </summary>
        private System.DateTime? _End_By_Date;
        [Column("End_By_Date")]
        public System.DateTime? End_By_Date
        {
            get { return _End_By_Date; }
            set { _End_By_Date = value; MarkColumnModified("End_By_Date"); }
        }
    }
}
