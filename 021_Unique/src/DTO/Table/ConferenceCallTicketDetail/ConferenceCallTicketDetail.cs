using System.Data.SqlTypes;
using System.Resources;

using Unique.Utilities.DTO;
using System.Data.SqlClient;


using Unique.Lib.NPoco;

using Unique.CoreBase;
using Unique.CoreBase.DTO;

using Unique.Meta;
using System.Web;

using Unique;
using Unique.Utilities;
using Unique.Utilities.DTO.Reflection;

using Unique.Utilities.Security;







namespace Unique.DTO.Table.ConferenceCallTicketDetail
{
    /// <summary>
    /// Schema details for ConferenceCallTicketDetail
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// The table or view name of ConferenceCallTicketDetail in the schema.
        /// </summary>
        public const string TableOrViewName = @"ConferenceCallTicketDetail";

        /// <summary>
        /// Field GUID of ConferenceCallTicketDetail in the schema.
        /// </summary>
        public const string FdGUID = @"GUID";

        /// <summary>
        /// Field TTMainGUID of ConferenceCallTicketDetail in the schema.
        /// </summary>
        public const string FdTTMainGUID = @"TTMainGUID";

        /// <summary>
        /// Field Requestor_Phone_Number of ConferenceCallTicketDetail in the schema.
        /// </summary>
        public const string FdRequestorPhoneNumber = @"Requestor_Phone_Number";

        /// <summary>
        /// Field Requestor of ConferenceCallTicketDetail in the schema.
        /// </summary>
        public const string FdRequestor = @"Requestor";

        /// <summary>
        /// Field Requestor_Duty_Location of ConferenceCallTicketDetail in the schema.
        /// </summary>
        public const string FdRequestorDutyLocation = @"Requestor_Duty_Location";

        /// <summary>
        /// Field Scheduled_Date_Time of ConferenceCallTicketDetail in the schema.
        /// </summary>
        public const string FdScheduledDateTime = @"Scheduled_Date_Time";

        /// <summary>
        /// Field Reminder_Date_Time of ConferenceCallTicketDetail in the schema.
        /// </summary>
        public const string FdReminderDateTime = @"Reminder_Date_Time";

        /// <summary>
        /// Field CallRecordGUIDForRequestor of ConferenceCallTicketDetail in the schema.
        /// </summary>
        public const string FdCallRecordGUIDForRequestor = @"CallRecordGUIDForRequestor";

        /// <summary>
        /// Field Participants_Call_Record_Status of ConferenceCallTicketDetail in the schema.
        /// </summary>
        public const string FdParticipantsCallRecordStatus = @"Participants_Call_Record_Status";

        /// <summary>
        /// Field Connection_To_Requestor_Made_TimeStamp of ConferenceCallTicketDetail in the schema.
        /// </summary>
        public const string FdConnectionToRequestorMadeTimeStamp = @"Connection_To_Requestor_Made_TimeStamp";

        /// <summary>
        /// Field UTC_Connection_To_Requestor_Made_TimeStamp of ConferenceCallTicketDetail in the schema.
        /// </summary>
        public const string FdUTCConnectionToRequestorMadeTimeStamp = @"UTC_Connection_To_Requestor_Made_TimeStamp";

    }   // class SchemaDef






    /// <summary>
    /// Schema name for ConferenceCallTicketDetail
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Table or view name of ConferenceCallTicketDetail
        /// </summary>
        /// <returns>table or view Name</returns>
        public string TableOrViewName()
        {
            // Returns "ConferenceCallTicketDetail". The SchemaDef values are const, so assemblies
            // compiled against them embed the strings and see a change only after a rebuild.
            string result = SchemaDef.TableOrViewName;
            return result;
        }

        /// <summary>
        /// GUID field name. Set includeTableName to true to include the table name, so ConferenceCallTicketDetail, GUID.  Look at SchemaDef.FdGUID.
        /// </summary>
        /// <param name="includeTableName">true when to include the table name, else just GUID</param>
        /// <returns>full field name for selecting.</returns>
        public string FnGUID(bool includeTableName = false)
        {
            // FnGUID() gives "GUID" and FnGUID(true) gives "ConferenceCallTicketDetail.GUID". Use
            // the qualified form in any join with another table that has a GUID column.
            string result = SchemaDef.FdGUID;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }

            return result;
        }


        /// <summary>
        /// TTMainGUID field name. Set includeTableName to true to include the table name, so ConferenceCallTicketDetail, TTMainGUID.  Look at SchemaDef.FdTTMainGUID.
        /// </summary>
        /// <param name="includeTableName">true when to include the table name, else just TTMainGUID</param>
        /// <returns>full field name for selecting.</returns>
        public string FnTTMainGUID(bool includeTableName = false)
        {
            // FnTTMainGUID(true) gives "ConferenceCallTicketDetail.TTMainGUID". The name is
            // returned unchanged.
            string result = SchemaDef.FdTTMainGUID;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }

            return result;
        }


        /// <summary>
        /// Requestor_Phone_Number field name. Set includeTableName to true to include the table name, so ConferenceCallTicketDetail, Requestor_Phone_Number.  Look at SchemaDef.FdRequestorPhoneNumber.
        /// </summary>
        /// <param name="includeTableName">true when to include the table name, else just Requestor_Phone_Number</param>
        /// <returns>full field name for selecting.</returns>
        public string FnRequestorPhoneNumber(bool includeTableName = false)
        {
            // Requestor_Phone_Number, Requestor and Requestor_Duty_Location share a prefix but are
            // separate columns. Each method returns only its own, for example
            // "ConferenceCallTicketDetail.Requestor_Phone_Number".
            string result = SchemaDef.FdRequestorPhoneNumber;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }

            return result;
        }


        /// <summary>
        /// Requestor field name. Set includeTableName to true to include the table name, so ConferenceCallTicketDetail, Requestor.  Look at SchemaDef.FdRequestor.
        /// </summary>
        /// <param name="includeTableName">true when to include the table name, else just Requestor</param>
        /// <returns>full field name for selecting.</returns>
        public string FnRequestor(bool includeTableName = false)
        {
            string result = SchemaDef.FdRequestor;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }

            return result;
        }


        /// <summary>
        /// Requestor_Duty_Location field name. Set includeTableName to true to include the table name, so ConferenceCallTicketDetail, Requestor_Duty_Location.  Look at SchemaDef.FdRequestorDutyLocation.
        /// </summary>
        /// <param name="includeTableName">true when to include the table name, else just Requestor_Duty_Location</param>
        /// <returns>full field name for selecting.</returns>
        public string FnRequestorDutyLocation(bool includeTableName = false)
        {
            string result = SchemaDef.FdRequestorDutyLocation;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }

            return result;
        }


        /// <summary>
        /// Scheduled_Date_Time field name. Set includeTableName to true to include the table name, so ConferenceCallTicketDetail, Scheduled_Date_Time.  Look at SchemaDef.FdScheduledDateTime.
        /// </summary>
        /// <param name="includeTableName">true when to include the table name, else just Scheduled_Date_Time</param>
        /// <returns>full field name for selecting.</returns>
        public string FnScheduledDateTime(bool includeTableName = false)
        {
            // Scheduled_Date_Time and Reminder_Date_Time are two distinct columns. Pick the method
            // that matches the column the condition needs.
            string result = SchemaDef.FdScheduledDateTime;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }

            return result;
        }


        /// <summary>
        /// Reminder_Date_Time field name. Set includeTableName to true to include the table name, so ConferenceCallTicketDetail, Reminder_Date_Time.  Look at SchemaDef.FdReminderDateTime.
        /// </summary>
        /// <param name="includeTableName">true when to include the table name, else just Reminder_Date_Time</param>
        /// <returns>full field name for selecting.</returns>
        public string FnReminderDateTime(bool includeTableName = false)
        {
            string result = SchemaDef.FdReminderDateTime;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }

            return result;
        }


        /// <summary>
        /// CallRecordGUIDForRequestor field name. Set includeTableName to true to include the table name, so ConferenceCallTicketDetail, CallRecordGUIDForRequestor.  Look at SchemaDef.FdCallRecordGUIDForRequestor.
        /// </summary>
        /// <param name="includeTableName">true when to include the table name, else just CallRecordGUIDForRequestor</param>
        /// <returns>full field name for selecting.</returns>
        public string FnCallRecordGUIDForRequestor(bool includeTableName = false)
        {
            string result = SchemaDef.FdCallRecordGUIDForRequestor;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }

            return result;
        }


        /// <summary>
        /// Participants_Call_Record_Status field name. Set includeTableName to true to include the table name, so ConferenceCallTicketDetail, Participants_Call_Record_Status.  Look at SchemaDef.FdParticipantsCallRecordStatus.
        /// </summary>
        /// <param name="includeTableName">true when to include the table name, else just Participants_Call_Record_Status</param>
        /// <returns>full field name for selecting.</returns>
        public string FnParticipantsCallRecordStatus(bool includeTableName = false)
        {
            // FnParticipantsCallRecordStatus(true) gives
            // "ConferenceCallTicketDetail.Participants_Call_Record_Status".
            string result = SchemaDef.FdParticipantsCallRecordStatus;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }

            return result;
        }


        /// <summary>
        /// Connection_To_Requestor_Made_TimeStamp field name. Set includeTableName to true to include the table name, so ConferenceCallTicketDetail, Connection_To_Requestor_Made_TimeStamp.  Look at SchemaDef.FdConnectionToRequestorMadeTimeStamp.
        /// </summary>
        /// <param name="includeTableName">true when to include the table name, else just Connection_To_Requestor_Made_TimeStamp</param>
        /// <returns>full field name for selecting.</returns>
        public string FnConnectionToRequestorMadeTimeStamp(bool includeTableName = false)
        {
            // This column and the next differ only by the "UTC_" prefix. This method gives
            // "Connection_To_Requestor_Made_TimeStamp", or
            // "ConferenceCallTicketDetail.Connection_To_Requestor_Made_TimeStamp" when qualified.
            string result = SchemaDef.FdConnectionToRequestorMadeTimeStamp;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }

            return result;
        }


        /// <summary>
        /// UTC_Connection_To_Requestor_Made_TimeStamp field name. Set includeTableName to true to include the table name, so ConferenceCallTicketDetail, UTC_Connection_To_Requestor_Made_TimeStamp.  Look at SchemaDef.FdUTCConnectionToRequestorMadeTimeStamp.
        /// </summary>
        /// <param name="includeTableName">true when to include the table name, else just UTC_Connection_To_Requestor_Made_TimeStamp</param>
        /// <returns>full field name for selecting.</returns>
        public string FnUTCConnectionToRequestorMadeTimeStamp(bool includeTableName = false)
        {
            // This method gives "UTC_Connection_To_Requestor_Made_TimeStamp", the prefixed one of
            // the two timestamp columns. Swapping the two methods reads the other column without
            // any error.
            string result = SchemaDef.FdUTCConnectionToRequestorMadeTimeStamp;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }

            return result;
        }

    }   // class SchemaName
}   // namespace
