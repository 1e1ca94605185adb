/*
 * Defines table and column name constants for eight toll-ticket classes. Each has a TableName, a
 * Field class of string constants and a Fields array listing them in declaration order. Many names
 * recur with identical values, such as Control_Number, Status and TCOGuid across the three
 * control-number classes, and CallRecordGUID in TollTicketDetail and TollTicketOpStationPhnNum.
 * Near-identical names differ between classes, such as Closing_Date_Time against Closing_Date_time
 * and Closing_Operator_Number against Closing_Operator_Num, so each class's own constants should
 * be used.
 */
namespace Unique.Lib.Model.Constant
{
	public static class TollTicketControlNumber
	{
		/// <summary>
		/// TableName is plural, TollTicketControlNumbers, while the class name is singular.
		/// </summary>
		public const string TableName = "TollTicketControlNumbers";
		public static readonly string[] Fields = new[] { Field.GUID, Field.Control_Number, Field.Status, Field.TCOGuid, Field.Date_Stamp_For_Delete_In_13_Months };
		public static class Field
		{
			public const string GUID = "GUID";
			public const string Control_Number = "Control_Number";
			public const string Status = "Status";
			public const string TCOGuid = "TCOGuid";
			public const string Date_Stamp_For_Delete_In_13_Months = "Date_Stamp_For_Delete_In_13_Months";
		}
	}

	public static class TollTicketControlNumbersStatus
	{
		public const string TableName = "TollTicketControlNumbersStatus";
		/// <summary>
		/// Same five columns, with the same values and order, as TollTicketControlNumber; only
		/// TableName differs. The two Fields arrays are equal in content but are separate
		/// instances.
		/// </summary>
		public static readonly string[] Fields = new[] { Field.GUID, Field.Control_Number, Field.Status, Field.TCOGuid, Field.Date_Stamp_For_Delete_In_13_Months };
		public static class Field
		{
			public const string GUID = "GUID";
			public const string Control_Number = "Control_Number";
			public const string Status = "Status";
			public const string TCOGuid = "TCOGuid";
			public const string Date_Stamp_For_Delete_In_13_Months = "Date_Stamp_For_Delete_In_13_Months";
		}
	}

	public static class TollTicketControlNumbersTCO
	{
		public const string TableName = "TollTicketControlNumbersTCO";
		/// <summary>
		/// Eleven columns. The first four match the other control-number classes,
		/// Date_Stamp_For_Delete_In_13_Months is absent, and the rest add TCO and closing columns.
		/// </summary>
		public static readonly string[] Fields = new[] { Field.GUID, Field.Control_Number, Field.Status, Field.TCOGuid, Field.Control_Number_Date, Field.TCO, Field.TCO_Control_Number_Qty, Field.Closing_Operator_Num, Field.Closing_Date_Time, Field.Toll_Ticket_Number, Field.Toll_Ticket_Comment };
		public static class Field
		{
			public const string GUID = "GUID";
			public const string Control_Number = "Control_Number";
			public const string Status = "Status";
			public const string TCOGuid = "TCOGuid";
			public const string Control_Number_Date = "Control_Number_Date";
			public const string TCO = "TCO";
			public const string TCO_Control_Number_Qty = "TCO_Control_Number_Qty";
			/// <summary>
			/// Shortened to Closing_Operator_Num here; TollTicketMain and
			/// TollTicketsActiveAndReminder use Closing_Operator_Number.
			/// </summary>
			public const string Closing_Operator_Num = "Closing_Operator_Num";
			public const string Closing_Date_Time = "Closing_Date_Time";
			public const string Toll_Ticket_Number = "Toll_Ticket_Number";
			/// <summary>
			/// Singular Toll_Ticket_Comment, whereas TollTicketMain uses Toll_Ticket_Comments.
			/// </summary>
			public const string Toll_Ticket_Comment = "Toll_Ticket_Comment";
		}
	}

	public static class TollTicketDetail
	{
		public const string TableName = "TollTicketDetail";
		/// <summary>
		/// Ten columns; Connection_Made_TimeStamp and UTC_Connection_Made_TimeStamp are two
		/// separate columns.
		/// </summary>
		public static readonly string[] Fields = new[] { Field.GUID, Field.TTMainGUID, Field.From_Number, Field.Called_Number, Field.Calling_Party, Field.Called_Party, Field.Called_Party_Location, Field.Connection_Made_TimeStamp, Field.UTC_Connection_Made_TimeStamp, Field.CallRecordGUID };
		public static class Field
		{
			public const string GUID = "GUID";
			public const string TTMainGUID = "TTMainGUID";
			public const string From_Number = "From_Number";
			public const string Called_Number = "Called_Number";
			public const string Calling_Party = "Calling_Party";
			public const string Called_Party = "Called_Party";
			public const string Called_Party_Location = "Called_Party_Location";
			public const string Connection_Made_TimeStamp = "Connection_Made_TimeStamp";
			public const string UTC_Connection_Made_TimeStamp = "UTC_Connection_Made_TimeStamp";
			public const string CallRecordGUID = "CallRecordGUID";
		}
	}

	public static class TollTicketMain
	{
		public const string TableName = "TollTicketMain";
		/// <summary>
		/// Nine columns. The first eight match TollTicketsActiveAndReminder by name, except that
		/// the other class spells Closing_Date_time with a lowercase t.
		/// </summary>
		public static readonly string[] Fields = new[] { Field.GUID, Field.IDNumber, Field.Opening_Operator_Number, Field.Opening_Date_Time, Field.Closing_Operator_Number, Field.Closing_Date_Time, Field.Ticket_Type, Field.Ticket_Status, Field.Toll_Ticket_Comments };
		public static class Field
		{
			public const string GUID = "GUID";
			public const string IDNumber = "IDNumber";
			public const string Opening_Operator_Number = "Opening_Operator_Number";
			public const string Opening_Date_Time = "Opening_Date_Time";
			public const string Closing_Operator_Number = "Closing_Operator_Number";
			public const string Closing_Date_Time = "Closing_Date_Time";
			public const string Ticket_Type = "Ticket_Type";
			public const string Ticket_Status = "Ticket_Status";
			public const string Toll_Ticket_Comments = "Toll_Ticket_Comments";
		}
	}

	public static class TollTicketOpStationPhnNum
	{
		public const string TableName = "TollTicketOpStationPhnNum";
		/// <summary>
		/// Four columns; CallRecordGUID has the same value as in TollTicketDetail.
		/// </summary>
		public static readonly string[] Fields = new[] { Field.GUID, Field.Phone_Number, Field.Station, Field.CallRecordGUID };
		public static class Field
		{
			public const string GUID = "GUID";
			public const string Phone_Number = "Phone_Number";
			public const string Station = "Station";
			public const string CallRecordGUID = "CallRecordGUID";
		}
	}

	public static class TollTicketsActiveAndReminder
	{
		public const string TableName = "TollTicketsActiveAndReminders";
		/// <summary>
		/// TableName adds an s (TollTicketsActiveAndReminders). Fields drops Toll_Ticket_Comments
		/// and adds Requestor, Reminder_Date_Time and Scheduled_Date_Time after Ticket_Status.
		/// </summary>
		public static readonly string[] Fields = new[] { Field.GUID, Field.IDNumber, Field.Opening_Operator_Number, Field.Opening_Date_Time, Field.Closing_Operator_Number, Field.Closing_Date_time, Field.Ticket_Type, Field.Ticket_Status, Field.Requestor, Field.Reminder_Date_Time, Field.Scheduled_Date_Time };
		public static class Field
		{
			public const string GUID = "GUID";
			public const string IDNumber = "IDNumber";
			public const string Opening_Operator_Number = "Opening_Operator_Number";
			public const string Opening_Date_Time = "Opening_Date_Time";
			public const string Closing_Operator_Number = "Closing_Operator_Number";
			/// <summary>
			/// Lowercase t in both the constant name and its value, so it does not equal
			/// TollTicketMain.Field.Closing_Date_Time under case-sensitive comparison.
			/// </summary>
			public const string Closing_Date_time = "Closing_Date_time";
			public const string Ticket_Type = "Ticket_Type";
			public const string Ticket_Status = "Ticket_Status";
			public const string Requestor = "Requestor";
			public const string Reminder_Date_Time = "Reminder_Date_Time";
			public const string Scheduled_Date_Time = "Scheduled_Date_Time";
		}
	}

	public static class TollTicketsCallRecordsUpdate
	{
		public const string TableName = "TollTicketsCallRecordsUpdate";
		public static readonly string[] Fields = new[] { Field.GUID, Field.Call_Record_Update_Status, Field.Toll_Ticket_Type };
		public static class Field
		{
			public const string GUID = "GUID";
			public const string Call_Record_Update_Status = "Call_Record_Update_Status";
			public const string Toll_Ticket_Type = "Toll_Ticket_Type";
		}
	}
}
