/*
 * Maps one ServiceManagerConfiguration row: a GUID key created in the constructor, a service
 * action name, and scheduling and notification settings stored as small integers, text and a flag.
 * Each setter stores its value and then reports its column name to the inherited
 * MarkColumnModified. Nothing in the class checks a value or relates one setting to another.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ServiceManagerConfiguration")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ServiceManagerConfiguration : CairsDBRecord<ServiceManagerConfiguration>
    {
        /// <summary>
        /// Sets GUID through the property, so it counts as modified; an object that stands for an
        /// existing row needs that row's GUID assigned in place of this one.
        /// </summary>
        public ServiceManagerConfiguration()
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

        private string _Service_Action_Name;
        [Column("Service_Action_Name")]
        public string Service_Action_Name
        {
            get { return _Service_Action_Name; }
            set { _Service_Action_Name = value; MarkColumnModified("Service_Action_Name"); }
        }

        /// <summary>
        /// Non-nullable byte, so a new object has 0 here until it is set; nothing in this class
        /// gives the values names.
        /// </summary>
        private byte _Startup_Type;
        [Column("Startup_Type")]
        public byte Startup_Type
        {
            get { return _Startup_Type; }
            set { _Startup_Type = value; MarkColumnModified("Startup_Type"); }
        }

        /// <summary>
        /// int? keeps null separate from 0 for both second counts, and no range check is applied to
        /// either one.
        /// </summary>
        private int? _Start_Wait_Time_Sec;
        [Column("Start_Wait_Time_Sec")]
        public int? Start_Wait_Time_Sec
        {
            get { return _Start_Wait_Time_Sec; }
            set { _Start_Wait_Time_Sec = value; MarkColumnModified("Start_Wait_Time_Sec"); }
        }

        private int? _Cycle_Period_Sec;
        [Column("Cycle_Period_Sec")]
        public int? Cycle_Period_Sec
        {
            get { return _Cycle_Period_Sec; }
            set { _Cycle_Period_Sec = value; MarkColumnModified("Cycle_Period_Sec"); }
        }

        /// <summary>
        /// The start time is free text; it is not parsed or checked for format here.
        /// </summary>
        private string _Start_Time;
        [Column("Start_Time")]
        public string Start_Time
        {
            get { return _Start_Time; }
            set { _Start_Time = value; MarkColumnModified("Start_Time"); }
        }

        /// <summary>
        /// The variance, weekday and month-day columns are byte?, limited to 0-255 only by their
        /// type, with null for unset; nothing narrows them to calendar ranges.
        /// </summary>
        private byte? _Start_Time_Hourly_Variance;
        [Column("Start_Time_Hourly_Variance")]
        public byte? Start_Time_Hourly_Variance
        {
            get { return _Start_Time_Hourly_Variance; }
            set { _Start_Time_Hourly_Variance = value; MarkColumnModified("Start_Time_Hourly_Variance"); }
        }

        private byte? _Weekly_Start_Day;
        [Column("Weekly_Start_Day")]
        public byte? Weekly_Start_Day
        {
            get { return _Weekly_Start_Day; }
            set { _Weekly_Start_Day = value; MarkColumnModified("Weekly_Start_Day"); }
        }

        private byte? _Monthly_Start_Day;
        [Column("Monthly_Start_Day")]
        public byte? Monthly_Start_Day
        {
            get { return _Monthly_Start_Day; }
            set { _Monthly_Start_Day = value; MarkColumnModified("Monthly_Start_Day"); }
        }

        /// <summary>
        /// Non-nullable, like Startup_Type, so it defaults to 0.
        /// </summary>
        private byte _Notification_Level;
        [Column("Notification_Level")]
        public byte Notification_Level
        {
            get { return _Notification_Level; }
            set { _Notification_Level = value; MarkColumnModified("Notification_Level"); }
        }

        /// <summary>
        /// bool? has three states, and a null here is neither true nor false, so code that reads it
        /// has to choose how to treat null.
        /// </summary>
        private bool? _Disabled;
        [Column("Disabled")]
        public bool? Disabled
        {
            get { return _Disabled; }
            set { _Disabled = value; MarkColumnModified("Disabled"); }
        }

        private System.Guid? _EventTypeGUID;
        [Column("EventTypeGUID")]
        public System.Guid? EventTypeGUID
        {
            get { return _EventTypeGUID; }
            set { _EventTypeGUID = value; MarkColumnModified("EventTypeGUID"); }
        }
    }
}
