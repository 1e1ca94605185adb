/*
 * Maps rows of the TollTicketsActiveAndReminders table. It carries the same ticket columns as
 * TollTicketMain plus a requestor and reminder and scheduled times. Unlike the other ticket
 * classes it declares no PrimaryKey attribute and no constructor. The table name is plural while
 * the class name is singular; the TableName attribute, not the class name, decides which table is
 * used.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("TollTicketsActiveAndReminders")]
    [ExplicitColumns]
    [DisplayModel]
    public class TollTicketsActiveAndReminder : CairsDBRecord<TollTicketsActiveAndReminder>
    {
        /// <summary>
        /// With no constructor this stays Guid.Empty until set, so a row created in code must be
        /// given a GUID by its caller.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _IDNumber;
        [Column("IDNumber")]
        public string IDNumber
        {
            get { return _IDNumber; }
            set { _IDNumber = value; MarkColumnModified("IDNumber"); }
        }

        private string _Opening_Operator_Number;
        [Column("Opening_Operator_Number")]
        public string Opening_Operator_Number
        {
            get { return _Opening_Operator_Number; }
            set { _Opening_Operator_Number = value; MarkColumnModified("Opening_Operator_Number"); }
        }

        private System.DateTime? _Opening_Date_Time;
        [Column("Opening_Date_Time")]
        public System.DateTime? Opening_Date_Time
        {
            get { return _Opening_Date_Time; }
            set { _Opening_Date_Time = value; MarkColumnModified("Opening_Date_Time"); }
        }

        private string _Closing_Operator_Number;
        [Column("Closing_Operator_Number")]
        public string Closing_Operator_Number
        {
            get { return _Closing_Operator_Number; }
            set { _Closing_Operator_Number = value; MarkColumnModified("Closing_Operator_Number"); }
        }

        /// <summary>
        /// The column is spelled Closing_Date_time with a lower-case t, unlike Closing_Date_Time in
        /// TollTicketMain. The strings in Column and in MarkColumnModified must both match the
        /// table's column, so keep them identical when editing either.
        /// </summary>
        private System.DateTime? _Closing_Date_time;
        [Column("Closing_Date_time")]
        public System.DateTime? Closing_Date_time
        {
            get { return _Closing_Date_time; }
            set { _Closing_Date_time = value; MarkColumnModified("Closing_Date_time"); }
        }

        private byte _Ticket_Type;
        [Column("Ticket_Type")]
        public byte Ticket_Type
        {
            get { return _Ticket_Type; }
            set { _Ticket_Type = value; MarkColumnModified("Ticket_Type"); }
        }

        private byte _Ticket_Status;
        [Column("Ticket_Status")]
        public byte Ticket_Status
        {
            get { return _Ticket_Status; }
            set { _Ticket_Status = value; MarkColumnModified("Ticket_Status"); }
        }

        /// <summary>
        /// Requestor is a free string with no length or null check in this class.
        /// </summary>
        private string _Requestor;
        [Column("Requestor")]
        public string Requestor
        {
            get { return _Requestor; }
            set { _Requestor = value; MarkColumnModified("Requestor"); }
        }

        /// <summary>
        /// Reminder and scheduled times are nullable and independent of each other; nothing here
        /// orders them relative to Opening_Date_Time.
        /// </summary>
        private System.DateTime? _Reminder_Date_Time;
        [Column("Reminder_Date_Time")]
        public System.DateTime? Reminder_Date_Time
        {
            get { return _Reminder_Date_Time; }
            set { _Reminder_Date_Time = value; MarkColumnModified("Reminder_Date_Time"); }
        }

        private System.DateTime? _Scheduled_Date_Time;
        [Column("Scheduled_Date_Time")]
        public System.DateTime? Scheduled_Date_Time
        {
            get { return _Scheduled_Date_Time; }
            set { _Scheduled_Date_Time = value; MarkColumnModified("Scheduled_Date_Time"); }
        }
    }
}
