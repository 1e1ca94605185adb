/*
 * Maps rows of ServiceManagerStatusView to objects whose columns repeat, by name and type,
 * settings from ServiceManagerConfiguration (action name, timings, startup type, notification
 * level, disabled flag) and progress columns from ServiceManagerStatus, under a single GUID. No
 * primary key is declared and no constructor runs, so GUID is Guid.Empty until set. Each setter
 * still stores its value and reports its column name to MarkColumnModified, just as the table
 * records do.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ServiceManagerStatusView")]
    [ExplicitColumns]
    [DisplayModel]
    public class ServiceManagerStatusView : CairsDBRecord<ServiceManagerStatusView>
    {
        /// <summary>
        /// No constructor fills it, so it is Guid.Empty until a value is assigned.
        /// </summary>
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
        /// These two are non-nullable bytes, as in ServiceManagerConfiguration, so they read 0 when
        /// unset, whereas the status columns below are nullable.
        /// </summary>
        private byte _Startup_Type;
        [Column("Startup_Type")]
        public byte Startup_Type
        {
            get { return _Startup_Type; }
            set { _Startup_Type = value; MarkColumnModified("Startup_Type"); }
        }

        private byte _Notification_Level;
        [Column("Notification_Level")]
        public byte Notification_Level
        {
            get { return _Notification_Level; }
            set { _Notification_Level = value; MarkColumnModified("Notification_Level"); }
        }

        private bool? _Disabled;
        [Column("Disabled")]
        public bool? Disabled
        {
            get { return _Disabled; }
            set { _Disabled = value; MarkColumnModified("Disabled"); }
        }

        /// <summary>
        /// From here down, the columns and their types match ServiceManagerStatus, except that its
        /// ServiceManagerGUID key column is not among them.
        /// </summary>
        private System.DateTime? _Date_Last_Started;
        [Column("Date_Last_Started")]
        public System.DateTime? Date_Last_Started
        {
            get { return _Date_Last_Started; }
            set { _Date_Last_Started = value; MarkColumnModified("Date_Last_Started"); }
        }

        private System.DateTime? _Date_Last_Completed;
        [Column("Date_Last_Completed")]
        public System.DateTime? Date_Last_Completed
        {
            get { return _Date_Last_Completed; }
            set { _Date_Last_Completed = value; MarkColumnModified("Date_Last_Completed"); }
        }

        private byte? _Last_Reported_Status;
        [Column("Last_Reported_Status")]
        public byte? Last_Reported_Status
        {
            get { return _Last_Reported_Status; }
            set { _Last_Reported_Status = value; MarkColumnModified("Last_Reported_Status"); }
        }

        private System.DateTime? _Status_Last_Updated_Date;
        [Column("Status_Last_Updated_Date")]
        public System.DateTime? Status_Last_Updated_Date
        {
            get { return _Status_Last_Updated_Date; }
            set { _Status_Last_Updated_Date = value; MarkColumnModified("Status_Last_Updated_Date"); }
        }

        /// <summary>
        /// As in ServiceManagerStatus, a progress figure such as 40 of 200 (20%) needs both values
        /// to be non-null and the total to be non-zero before dividing.
        /// </summary>
        private int? _Process_Current_Record;
        [Column("Process_Current_Record")]
        public int? Process_Current_Record
        {
            get { return _Process_Current_Record; }
            set { _Process_Current_Record = value; MarkColumnModified("Process_Current_Record"); }
        }

        private int? _Total_Records_To_Process;
        [Column("Total_Records_To_Process")]
        public int? Total_Records_To_Process
        {
            get { return _Total_Records_To_Process; }
            set { _Total_Records_To_Process = value; MarkColumnModified("Total_Records_To_Process"); }
        }

        private string _Additional_Process_Information;
        [Column("Additional_Process_Information")]
        public string Additional_Process_Information
        {
            get { return _Additional_Process_Information; }
            set { _Additional_Process_Information = value; MarkColumnModified("Additional_Process_Information"); }
        }

        /// <summary>
        /// Nullable: null means no next expected run time is stored.
        /// </summary>
        private System.DateTime? _Next_Expected_Process_Run_Time;
        [Column("Next_Expected_Process_Run_Time")]
        public System.DateTime? Next_Expected_Process_Run_Time
        {
            get { return _Next_Expected_Process_Run_Time; }
            set { _Next_Expected_Process_Run_Time = value; MarkColumnModified("Next_Expected_Process_Run_Time"); }
        }
    }
}
