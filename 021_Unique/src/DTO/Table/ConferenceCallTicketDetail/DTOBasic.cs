/*
 * Maps rows of the ConferenceCallTicketDetail table to DTOBasic objects through both the project's
 * column attributes and NPoco's. Copy produces a shallow clone. Compare.IsMatch compares all
 * eleven mapped columns. Query.GetHelper returns an InstanceTableQuery bound to this DTO and to a
 * SchemaName type in the same namespace.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.ConferenceCallTicketDetail
{
    [Serializable]
    [TableOrView("ConferenceCallTicketDetail"), NPoco.TableName("ConferenceCallTicketDetail"), NPoco.PrimaryKey("GUID"), NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [PrimaryKey, Column("GUID"), NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        /// <summary>
        /// TTMainGUID is not nullable, so an unset value reads as Guid.Empty rather than null.
        /// </summary>
        [Column("TTMainGUID"), NPoco.Column("TTMainGUID")]
        public Guid TTMainGUID { get; set; }

        [Column("Requestor_Phone_Number"), NPoco.Column("Requestor_Phone_Number")]
        public string RequestorPhoneNumber { get; set; }

        [Column("Requestor"), NPoco.Column("Requestor")]
        public string Requestor { get; set; }

        [Column("Requestor_Duty_Location"), NPoco.Column("Requestor_Duty_Location")]
        public string RequestorDutyLocation { get; set; }

        /// <summary>
        /// The scheduled and reminder times are nullable and may be absent.
        /// </summary>
        [Column("Scheduled_Date_Time"), NPoco.Column("Scheduled_Date_Time")]
        public DateTime? ScheduledDateTime { get; set; }

        [Column("Reminder_Date_Time"), NPoco.Column("Reminder_Date_Time")]
        public DateTime? ReminderDateTime { get; set; }

        [Column("CallRecordGUIDForRequestor"), NPoco.Column("CallRecordGUIDForRequestor")]
        public Guid? CallRecordGUIDForRequestor { get; set; }

        /// <summary>
        /// ParticipantsCallRecordStatus is a non-nullable byte, so its default is 0 when it is
        /// never assigned.
        /// </summary>
        [Column("Participants_Call_Record_Status"), NPoco.Column("Participants_Call_Record_Status")]
        public byte ParticipantsCallRecordStatus { get; set; }

        /// <summary>
        /// Two separate columns hold the connection timestamp, one plain and one labelled UTC. The
        /// code does not convert between them, and the Kind of each DateTime is whatever the mapper
        /// supplies.
        /// </summary>
        [Column("Connection_To_Requestor_Made_TimeStamp"), NPoco.Column("Connection_To_Requestor_Made_TimeStamp")]
        public DateTime? ConnectionToRequestorMadeTimeStamp { get; set; }

        [Column("UTC_Connection_To_Requestor_Made_TimeStamp"), NPoco.Column("UTC_Connection_To_Requestor_Made_TimeStamp")]
        public DateTime? UTCConnectionToRequestorMadeTimeStamp { get; set; }

        /// <summary>
        /// All fields are value types, nullable value types or strings, so the copy shares no
        /// mutable state with the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic) this.MemberwiseClone();
        }
    }

    public class Compare
    {
        /// <summary>
        /// Returns false at the first of the eleven columns that differs. A null argument throws a
        /// NullReferenceException. Nullable DateTime and Guid fields match when both are null, and
        /// DateTime comparison ignores Kind.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.TTMainGUID != second.TTMainGUID) return false;
            if (first.RequestorPhoneNumber != second.RequestorPhoneNumber) return false;
            if (first.Requestor != second.Requestor) return false;
            if (first.RequestorDutyLocation != second.RequestorDutyLocation) return false;
            if (first.ScheduledDateTime != second.ScheduledDateTime) return false;
            if (first.ReminderDateTime != second.ReminderDateTime) return false;
            if (first.CallRecordGUIDForRequestor != second.CallRecordGUIDForRequestor) return false;
            if (first.ParticipantsCallRecordStatus != second.ParticipantsCallRecordStatus) return false;
            if (first.ConnectionToRequestorMadeTimeStamp != second.ConnectionToRequestorMadeTimeStamp) return false;
            if (first.UTCConnectionToRequestorMadeTimeStamp != second.UTCConnectionToRequestorMadeTimeStamp) return false;

            return true;
        }
    }

        public class Query : CommonTableQuery<DTOBasic>
        {
            public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
            {
                return new InstanceTableQuery<DTOBasic, SchemaName>();
            }
        }
}
