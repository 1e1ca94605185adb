/*
 * Maps one ServiceManagerStatus row keyed by ServiceManagerGUID, which the constructor fills with
 * a new random Guid. The other columns hold the last start and completion times, a status byte, a
 * pair of progress counts, extra text and the next expected run time. Every column except the key
 * is nullable, so a new object reads null for each one until it is set. Setters store the value
 * and report the column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ServiceManagerStatus")]
    [PrimaryKey("ServiceManagerGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ServiceManagerStatus : CairsDBRecord<ServiceManagerStatus>
    {
        /// <summary>
        /// The random key suits only a new row; an object meant to update an existing row needs its
        /// ServiceManagerGUID assigned first, because the key is what ties the object to a row.
        /// </summary>
        public ServiceManagerStatus()
        {
            ServiceManagerGUID = Guid.NewGuid();
        }

        private System.Guid _ServiceManagerGUID;
        [Column("ServiceManagerGUID")]
        public System.Guid ServiceManagerGUID
        {
            get { return _ServiceManagerGUID; }
            set { _ServiceManagerGUID = value; MarkColumnModified("ServiceManagerGUID"); }
        }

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

        /// <summary>
        /// byte? status code; this class gives its values no names, and null means no status is
        /// stored.
        /// </summary>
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
        /// Progress is kept as two int? counts, so a percentage must be worked out by the reader;
        /// for example, 250 of 1000 gives 25%, and the reader must also handle null values or a
        /// total of 0.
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
        /// Nullable: null means no next run time is stored.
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
