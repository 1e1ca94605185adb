/*
 * Maps a ConferenceCallTicketDetail row, one per instance, with a property per column whose setter
 * records the column name through MarkColumnModified after storing the value. A new instance gets
 * a random GUID key from the constructor. All other fields keep their type defaults until
 * assigned: Guid.Empty for TTMainGUID, 0 for the status byte, and null for the strings and
 * nullable values. The connection timestamp comes as a local and UTC pair that is stored
 * independently.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// Key values are not generated by the database (AutoIncrement = false), so the key has to be
    /// present on the object. The constructor supplies it.
    /// </summary>
    [Serializable]
    [TableName("ConferenceCallTicketDetail")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ConferenceCallTicketDetail : CairsDBRecord<ConferenceCallTicketDetail>
    {
        /// <summary>
        /// Goes through the GUID setter, so the key column counts as modified from creation on.
        /// </summary>
        public ConferenceCallTicketDetail()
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

        /// <summary>
        /// Each property repeats its Column attribute's name as the string given to
        /// MarkColumnModified. Renaming a column means changing both strings, here and in every
        /// property below.
        /// </summary>
        private System.Guid _TTMainGUID;
        [Column("TTMainGUID")]
        public System.Guid TTMainGUID
        {
            get { return _TTMainGUID; }
            set { _TTMainGUID = value; MarkColumnModified("TTMainGUID"); }
        }

        private string _Requestor_Phone_Number;
        [Column("Requestor_Phone_Number")]
        public string Requestor_Phone_Number
        {
            get { return _Requestor_Phone_Number; }
            set { _Requestor_Phone_Number = value; MarkColumnModified("Requestor_Phone_Number"); }
        }

        private string _Requestor;
        [Column("Requestor")]
        public string Requestor
        {
            get { return _Requestor; }
            set { _Requestor = value; MarkColumnModified("Requestor"); }
        }

        private string _Requestor_Duty_Location;
        [Column("Requestor_Duty_Location")]
        public string Requestor_Duty_Location
        {
            get { return _Requestor_Duty_Location; }
            set { _Requestor_Duty_Location = value; MarkColumnModified("Requestor_Duty_Location"); }
        }

        private System.DateTime? _Scheduled_Date_Time;
        [Column("Scheduled_Date_Time")]
        public System.DateTime? Scheduled_Date_Time
        {
            get { return _Scheduled_Date_Time; }
            set { _Scheduled_Date_Time = value; MarkColumnModified("Scheduled_Date_Time"); }
        }

        private System.DateTime? _Reminder_Date_Time;
        [Column("Reminder_Date_Time")]
        public System.DateTime? Reminder_Date_Time
        {
            get { return _Reminder_Date_Time; }
            set { _Reminder_Date_Time = value; MarkColumnModified("Reminder_Date_Time"); }
        }

        private System.Guid? _CallRecordGUIDForRequestor;
        [Column("CallRecordGUIDForRequestor")]
        public System.Guid? CallRecordGUIDForRequestor
        {
            get { return _CallRecordGUIDForRequestor; }
            set { _CallRecordGUIDForRequestor = value; MarkColumnModified("CallRecordGUIDForRequestor"); }
        }

        /// <summary>
        /// A plain byte with no null, so its range is 0 to 255 and a new record holds 0 until it is
        /// set.
        /// </summary>
        private byte _Participants_Call_Record_Status;
        [Column("Participants_Call_Record_Status")]
        public byte Participants_Call_Record_Status
        {
            get { return _Participants_Call_Record_Status; }
            set { _Participants_Call_Record_Status = value; MarkColumnModified("Participants_Call_Record_Status"); }
        }

        /// <summary>
        /// The local and UTC connection timestamps are set separately, and neither setter touches
        /// the other.
        /// </summary>
        private System.DateTime? _Connection_To_Requestor_Made_TimeStamp;
        [Column("Connection_To_Requestor_Made_TimeStamp")]
        public System.DateTime? Connection_To_Requestor_Made_TimeStamp
        {
            get { return _Connection_To_Requestor_Made_TimeStamp; }
            set { _Connection_To_Requestor_Made_TimeStamp = value; MarkColumnModified("Connection_To_Requestor_Made_TimeStamp"); }
        }

        private System.DateTime? _UTC_Connection_To_Requestor_Made_TimeStamp;
        [Column("UTC_Connection_To_Requestor_Made_TimeStamp")]
        public System.DateTime? UTC_Connection_To_Requestor_Made_TimeStamp
        {
            get { return _UTC_Connection_To_Requestor_Made_TimeStamp; }
            set { _UTC_Connection_To_Requestor_Made_TimeStamp = value; MarkColumnModified("UTC_Connection_To_Requestor_Made_TimeStamp"); }
        }
    }
}
