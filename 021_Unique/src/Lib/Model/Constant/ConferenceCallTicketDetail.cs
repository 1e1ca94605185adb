/*
 * Names the ConferenceCallTicketDetail table and its eleven columns twice, as an ordered array and
 * as named constants, both in the same order.
 */
namespace Unique.Lib.Model.Constant
{
	public static class ConferenceCallTicketDetail
	{
		public const string TableName = "ConferenceCallTicketDetail";

		/// <summary>
		/// Fields.Length is 11; Fields[1] is TTMainGUID and Fields[10] is
		/// UTC_Connection_To_Requestor_Made_TimeStamp.
		/// </summary>
		public static readonly string[] Fields = new string[] { "GUID", "TTMainGUID", "Requestor_Phone_Number", "Requestor", "Requestor_Duty_Location", "Scheduled_Date_Time", "Reminder_Date_Time", "CallRecordGUIDForRequestor", "Participants_Call_Record_Status", "Connection_To_Requestor_Made_TimeStamp", "UTC_Connection_To_Requestor_Made_TimeStamp" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string TTMainGUID = "TTMainGUID";
			public const string Requestor_Phone_Number = "Requestor_Phone_Number";
			public const string Requestor = "Requestor";
			public const string Requestor_Duty_Location = "Requestor_Duty_Location";
			public const string Scheduled_Date_Time = "Scheduled_Date_Time";
			public const string Reminder_Date_Time = "Reminder_Date_Time";
			public const string CallRecordGUIDForRequestor = "CallRecordGUIDForRequestor";
			public const string Participants_Call_Record_Status = "Participants_Call_Record_Status";
			public const string Connection_To_Requestor_Made_TimeStamp = "Connection_To_Requestor_Made_TimeStamp";
			/// <summary>
			/// Const strings are fixed into referencing code when that code is built, so a changed
			/// value reaches other assemblies only after they are rebuilt.
			/// </summary>
			public const string UTC_Connection_To_Requestor_Made_TimeStamp = "UTC_Connection_To_Requestor_Made_TimeStamp";
		}
	}
}
