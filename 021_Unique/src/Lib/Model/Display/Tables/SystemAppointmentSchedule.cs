/*
 * Maps one appointment row to an object, but the TableName attribute points NPoco at the
 * SystemAppointmentScheduleOld table, not at a table named after the class. Each [Column] setter
 * stores its value and then flags the column through MarkColumnModified, and the constructor
 * supplies the GUID key because the database does not. The start, end and original start times are
 * required DateTimes, while the all-day, reminder and recurrence fields are optional.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SystemAppointmentScheduleOld")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SystemAppointmentSchedule : CairsDBRecord<SystemAppointmentSchedule>
    {
        /// <summary>
        /// The key has AutoIncrement = false, so each new appointment gets its key from
        /// Guid.NewGuid here.
        /// </summary>
        public SystemAppointmentSchedule()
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

        private string _Subject;
        [Column("Subject")]
        public string Subject
        {
            get { return _Subject; }
            set { _Subject = value; MarkColumnModified("Subject"); }
        }

        private string _Description;
        [Column("Description")]
        public string Description
        {
            get { return _Description; }
            set { _Description = value; MarkColumnModified("Description"); }
        }

        /// <summary>
        /// DateTime cannot be null, so a new instance holds DateTime.MinValue until this is
        /// assigned.
        /// </summary>
        private System.DateTime _Original_Start_Date_And_Time;
        [Column("Original_Start_Date_And_Time")]
        public System.DateTime Original_Start_Date_And_Time
        {
            get { return _Original_Start_Date_And_Time; }
            set { _Original_Start_Date_And_Time = value; MarkColumnModified("Original_Start_Date_And_Time"); }
        }

        /// <summary>
        /// Start and end are separate columns, and this class does not check that End_Date_And_Time
        /// is later than Start_Date_And_Time.
        /// </summary>
        private System.DateTime _Start_Date_And_Time;
        [Column("Start_Date_And_Time")]
        public System.DateTime Start_Date_And_Time
        {
            get { return _Start_Date_And_Time; }
            set { _Start_Date_And_Time = value; MarkColumnModified("Start_Date_And_Time"); }
        }

        private System.DateTime _End_Date_And_Time;
        [Column("End_Date_And_Time")]
        public System.DateTime End_Date_And_Time
        {
            get { return _End_Date_And_Time; }
            set { _End_Date_And_Time = value; MarkColumnModified("End_Date_And_Time"); }
        }

        /// <summary>
        /// This is a nullable bool, so the all-day flag can be true, false or unset.
        /// </summary>
        private bool? _All_Day_Event;
        [Column("All_Day_Event")]
        public bool? All_Day_Event
        {
            get { return _All_Day_Event; }
            set { _All_Day_Event = value; MarkColumnModified("All_Day_Event"); }
        }

        private string _Owner_Key;
        [Column("Owner_Key")]
        public string Owner_Key
        {
            get { return _Owner_Key; }
            set { _Owner_Key = value; MarkColumnModified("Owner_Key"); }
        }

        /// <summary>
        /// The raw bytes are kept as they are. The setter keeps the array reference it is given, so
        /// changing that array afterwards changes this property's content without another
        /// MarkColumnModified call.
        /// </summary>
        private byte[] _Recurrence;
        [Column("Recurrence")]
        public byte[] Recurrence
        {
            get { return _Recurrence; }
            set { _Recurrence = value; MarkColumnModified("Recurrence"); }
        }

        private System.Guid? _RecurrenceGUID;
        [Column("RecurrenceGUID")]
        public System.Guid? RecurrenceGUID
        {
            get { return _RecurrenceGUID; }
            set { _RecurrenceGUID = value; MarkColumnModified("RecurrenceGUID"); }
        }

        private System.Guid? _DataKeyGUID;
        [Column("DataKeyGUID")]
        public System.Guid? DataKeyGUID
        {
            get { return _DataKeyGUID; }
            set { _DataKeyGUID = value; MarkColumnModified("DataKeyGUID"); }
        }

        /// <summary>
        /// Reminder_Enabled, Reminder_Interval and Reminder_Units are three independent nullable
        /// columns, and nothing here requires the interval and units to be set when reminders are
        /// enabled.
        /// </summary>
        private bool? _Reminder_Enabled;
        [Column("Reminder_Enabled")]
        public bool? Reminder_Enabled
        {
            get { return _Reminder_Enabled; }
            set { _Reminder_Enabled = value; MarkColumnModified("Reminder_Enabled"); }
        }

        private int? _Reminder_Interval;
        [Column("Reminder_Interval")]
        public int? Reminder_Interval
        {
            get { return _Reminder_Interval; }
            set { _Reminder_Interval = value; MarkColumnModified("Reminder_Interval"); }
        }

        private int? _Reminder_Units;
        [Column("Reminder_Units")]
        public int? Reminder_Units
        {
            get { return _Reminder_Units; }
            set { _Reminder_Units = value; MarkColumnModified("Reminder_Units"); }
        }
    }
}
