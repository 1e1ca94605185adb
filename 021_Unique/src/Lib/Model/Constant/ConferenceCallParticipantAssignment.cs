/*
 * Names the ConferenceCallParticipantAssignment table and its ten columns, as an ordered array for
 * code that walks every column and as named constants for code that needs one.
 */
namespace Unique.Lib.Model.Constant
{
	public static class ConferenceCallParticipantAssignment
	{
		public const string TableName = "ConferenceCallParticipantAssignment";

		/// <summary>
		/// The order matches the Field constants: Fields[1] is Conference_Call_Detail_GUID and
		/// Fields[9] is CallRecordGUID.
		/// </summary>
		public static readonly string[] Fields = new string[] { "GUID", "Conference_Call_Detail_GUID", "ParticipantGUID", "Not_Available", "No_Answer", "Participant_Name", "Participant_Phone_Number", "Connect_Date_Time", "UTC_Connect_Date_Time", "CallRecordGUID" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string Conference_Call_Detail_GUID = "Conference_Call_Detail_GUID";
			public const string ParticipantGUID = "ParticipantGUID";
			public const string Not_Available = "Not_Available";
			public const string No_Answer = "No_Answer";
			public const string Participant_Name = "Participant_Name";
			public const string Participant_Phone_Number = "Participant_Phone_Number";
			public const string Connect_Date_Time = "Connect_Date_Time";
			/// <summary>
			/// This is a separate column from Connect_Date_Time, and nothing here ties the two
			/// values together.
			/// </summary>
			public const string UTC_Connect_Date_Time = "UTC_Connect_Date_Time";
			public const string CallRecordGUID = "CallRecordGUID";
		}
	}
}
