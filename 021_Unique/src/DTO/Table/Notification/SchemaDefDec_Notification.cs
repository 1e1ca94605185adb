/*
 * Maps the Notification table, a message for one user with a title, creation and read times, an
 * event type and schema references. It follows the layout of the other table files, except that
 * column names come only from SchemaName methods, not from constants. DTOBasic holds a row with
 * both sets of mapping attributes, Compare.IsMatch compares two rows and Query.GetHelper builds a
 * query helper typed on both. CreationDate and DateRead each have a long counterpart,
 * UnixCreationDate and UnixDateRead, stored in its own column.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.Notification
{
	public class SchemaName
	{
		/// <summary>
		/// The only source of the table name in this file. Query.GetHelper receives this type as a
		/// generic argument.
		/// </summary>
		public string TableOrViewName()
		{
			return "Notification";
		}

		/// <summary>
		/// FnGUID(true) returns "Notification.GUID"; each Fn method prefixes "Notification." the
		/// same way when asked.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			var fnName = "GUID";
			if (includeTableName) fnName = "Notification." + fnName;
			return fnName;
		}

		public string FnNotificationId(bool includeTableName = false)
		{
			var fnName = "NotificationId";
			if (includeTableName) fnName = "Notification." + fnName;
			return fnName;
		}

		public string FnTitle(bool includeTableName = false)
		{
			var fnName = "Title";
			if (includeTableName) fnName = "Notification." + fnName;
			return fnName;
		}

		public string FnMessage(bool includeTableName = false)
		{
			var fnName = "Message";
			if (includeTableName) fnName = "Notification." + fnName;
			return fnName;
		}

		public string FnUserGUID(bool includeTableName = false)
		{
			var fnName = "UserGUID";
			if (includeTableName) fnName = "Notification." + fnName;
			return fnName;
		}

		public string FnCreationDate(bool includeTableName = false)
		{
			var fnName = "CreationDate";
			if (includeTableName) fnName = "Notification." + fnName;
			return fnName;
		}

		public string FnUnixCreationDate(bool includeTableName = false)
		{
			var fnName = "UnixCreationDate";
			if (includeTableName) fnName = "Notification." + fnName;
			return fnName;
		}

		public string FnIsRead(bool includeTableName = false)
		{
			var fnName = "IsRead";
			if (includeTableName) fnName = "Notification." + fnName;
			return fnName;
		}

		public string FnDateRead(bool includeTableName = false)
		{
			var fnName = "DateRead";
			if (includeTableName) fnName = "Notification." + fnName;
			return fnName;
		}

		public string FnUnixDateRead(bool includeTableName = false)
		{
			var fnName = "UnixDateRead";
			if (includeTableName) fnName = "Notification." + fnName;
			return fnName;
		}

		public string FnEventTypeGUID(bool includeTableName = false)
		{
			var fnName = "EventTypeGUID";
			if (includeTableName) fnName = "Notification." + fnName;
			return fnName;
		}

		public string FnEncodedHeading(bool includeTableName = false)
		{
			var fnName = "EncodedHeading";
			if (includeTableName) fnName = "Notification." + fnName;
			return fnName;
		}

		public string FnSchemaKey(bool includeTableName = false)
		{
			var fnName = "SchemaKey";
			if (includeTableName) fnName = "Notification." + fnName;
			return fnName;
		}

		public string FnSchemaGUID(bool includeTableName = false)
		{
			var fnName = "SchemaGUID";
			if (includeTableName) fnName = "Notification." + fnName;
			return fnName;
		}
	}

	[Serializable]
	[TableOrView("Notification")]
	[Unique.Lib.NPoco.TableName("Notification")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[Unique.Lib.NPoco.ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		[PrimaryKey]
		[Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }

		/// <summary>
		/// NotificationId is a second non-nullable Guid beside the GUID primary key. Only GUID is
		/// marked as the key.
		/// </summary>
		[Column("NotificationId")]
		[Unique.Lib.NPoco.Column("NotificationId")]
		public Guid NotificationId { get; set; }

		[Column("Title")]
		[Unique.Lib.NPoco.Column("Title")]
		public string Title { get; set; }

		[Column("Message")]
		[Unique.Lib.NPoco.Column("Message")]
		public string Message { get; set; }

		[Column("UserGUID")]
		[Unique.Lib.NPoco.Column("UserGUID")]
		public Guid UserGUID { get; set; }

		[Column("CreationDate")]
		[Unique.Lib.NPoco.Column("CreationDate")]
		public DateTime CreationDate { get; set; }

		/// <summary>
		/// UnixCreationDate is set independently of CreationDate, and nothing in this class derives
		/// one from the other. Code that changes one must change the other itself.
		/// </summary>
		[Column("UnixCreationDate")]
		[Unique.Lib.NPoco.Column("UnixCreationDate")]
		public long UnixCreationDate { get; set; }

		/// <summary>
		/// IsRead is a non-nullable bool, while DateRead and UnixDateRead are nullable. No rule
		/// here ties IsRead to whether DateRead is set.
		/// </summary>
		[Column("IsRead")]
		[Unique.Lib.NPoco.Column("IsRead")]
		public bool IsRead { get; set; }

		[Column("DateRead")]
		[Unique.Lib.NPoco.Column("DateRead")]
		public DateTime? DateRead { get; set; }

		[Column("UnixDateRead")]
		[Unique.Lib.NPoco.Column("UnixDateRead")]
		public long? UnixDateRead { get; set; }

		[Column("EventTypeGUID")]
		[Unique.Lib.NPoco.Column("EventTypeGUID")]
		public Guid? EventTypeGUID { get; set; }

		[Column("EncodedHeading")]
		[Unique.Lib.NPoco.Column("EncodedHeading")]
		public string EncodedHeading { get; set; }

		[Column("SchemaKey")]
		[Unique.Lib.NPoco.Column("SchemaKey")]
		public string SchemaKey { get; set; }

		[Column("SchemaGUID")]
		[Unique.Lib.NPoco.Column("SchemaGUID")]
		public Guid? SchemaGUID { get; set; }

		/// <summary>
		/// Shallow copy. The properties are strings or value types, so the copy can be edited
		/// without touching the original.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)MemberwiseClone();
		}
	}

	public class Compare
	{
		/// <summary>
		/// Compares all fourteen properties in order and returns false at the first difference.
		/// Nullable fields match when both are null, so two rows with DateRead null match on that
		/// field, while null against any value returns false. DateTime comparison uses ticks and
		/// ignores Kind, and strings compare ordinally. Both arguments must be non-null.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if (first.GUID != second.GUID) { return false; }
			if (first.NotificationId != second.NotificationId) { return false; }
			if (first.Title != second.Title) { return false; }
			if (first.Message != second.Message) { return false; }
			if (first.UserGUID != second.UserGUID) { return false; }
			if (first.CreationDate != second.CreationDate) { return false; }
			if (first.UnixCreationDate != second.UnixCreationDate) { return false; }
			if (first.IsRead != second.IsRead) { return false; }
			if (first.DateRead != second.DateRead) { return false; }
			if (first.UnixDateRead != second.UnixDateRead) { return false; }
			if (first.EventTypeGUID != second.EventTypeGUID) { return false; }
			if (first.EncodedHeading != second.EncodedHeading) { return false; }
			if (first.SchemaKey != second.SchemaKey) { return false; }
			if (first.SchemaGUID != second.SchemaGUID) { return false; }
			return true;
		}
	}

	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
	{
		/// <summary>
		/// New helper on each call, typed on DTOBasic and SchemaName.
		/// </summary>
		public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic,SchemaName> GetHelper()
		{
			return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic,SchemaName>();
		}
	}
}
