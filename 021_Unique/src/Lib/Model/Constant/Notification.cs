/*
 * Holds the Notification table name and its fourteen ordered column names, listed identically in
 * Fields and Field.
 */
namespace Unique.Lib.Model.Constant

{
	public static class Notification
	{
		public const string TableName = "Notification";

		/// <summary>
		/// GUID and NotificationId are separate columns, at index 0 and index 1.
		/// </summary>
		public static readonly string[] Fields = new string[]
		{
			"GUID",
			"NotificationId",
			"Title",
			"Message",
			"UserGUID",
			"CreationDate",
			"UnixCreationDate",
			"IsRead",
			"DateRead",
			"UnixDateRead",
			"EventTypeGUID",
			"EncodedHeading",
			"SchemaKey",
			"SchemaGUID"
		};

		public static class Field
		{
			public const string GUID = "GUID";
			public const string NotificationId = "NotificationId";
			public const string Title = "Title";
			public const string Message = "Message";
			public const string UserGUID = "UserGUID";
			/// <summary>
			/// Creation and read times each have a date column and a Unix column. Nothing here
			/// links a pair, so a caller that writes one must write its partner itself.
			/// </summary>
			public const string CreationDate = "CreationDate";
			public const string UnixCreationDate = "UnixCreationDate";
			public const string IsRead = "IsRead";
			public const string DateRead = "DateRead";
			public const string UnixDateRead = "UnixDateRead";
			public const string EventTypeGUID = "EventTypeGUID";
			public const string EncodedHeading = "EncodedHeading";
			public const string SchemaKey = "SchemaKey";
			public const string SchemaGUID = "SchemaGUID";
		}
	}
}
