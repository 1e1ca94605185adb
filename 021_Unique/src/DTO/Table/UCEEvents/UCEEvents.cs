using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.UCEEvents
{
	/// <summary>
	/// These constants must stay equal to the Column attribute names on DTOBasic and to the strings
	/// in SchemaName. Nothing checks this at compile time.
	/// </summary>
	public class SchemaDef
	{
		/// <summary>
		/// Table or view name
		/// </summary>
		public const string TableOrViewName = "UCE_Events";

		///<summary>
		///This represent the database field name.
		///</summary>
		public const string FdGUID = "GUID";
		///<summary>
		///This represent the database field name.
		///</summary>
		public const string FdSwitchGUID = "SwitchGUID";
		///<summary>
		///This represent the database field name.
		///</summary>
		public const string FdMessage = "Message";
		///<summary>
		///This represent the database field name.
		///</summary>
		public const string FdMessageType = "Message_Type";
		///<summary>
		///This represent the database field name.
		///</summary>
		public const string FdMessageDateTime = "Message_Date_Time";
		///<summary>
		///This represent the database field name.
		///</summary>
		public const string FdAcknowledged = "Acknowledged";
		///<summary>
		///This represent the database field name.
		///</summary>
		public const string FdAcknowledgedBy = "Acknowledged_By";
	}

	public class SchemaName
	{
		///<summary>
		///This represent the database table or view name.
		///</summary>
		public string TableOrViewName()
		{
			return "UCE_Events";
		}

		///<summary>
		///This represent the database field name.
		///</summary>
		public string FnGUID(bool includeTableName = false)
		{
			String fieldName = "GUID";

			if (includeTableName)
			{
				fieldName = "UCE_Events." + fieldName;
			}

			return fieldName;
		}

		///<summary>
		///This represent the database field name.
		///</summary>
		public string FnSwitchGUID(bool includeTableName = false)
		{
			String fieldName = "SwitchGUID";

			if (includeTableName)
			{
				fieldName = "UCE_Events." + fieldName;
			}

			return fieldName;
		}

		///<summary>
		///This represent the database field name.
		///</summary>
		public string FnMessage(bool includeTableName = false)
		{
			String fieldName = "Message";

			if (includeTableName)
			{
				fieldName = "UCE_Events." + fieldName;
			}

			return fieldName;
		}

		///<summary>
		///This represent the database field name.
		///</summary>
		public string FnMessageType(bool includeTableName = false)
		{
			String fieldName = "Message_Type";

			if (includeTableName)
			{
				fieldName = "UCE_Events." + fieldName;
			}

			return fieldName;
		}

		///<summary>
		///This represent the database field name.
		///</summary>
		public string FnMessageDateTime(bool includeTableName = false)
		{
			String fieldName = "Message_Date_Time";

			if (includeTableName)
			{
				fieldName = "UCE_Events." + fieldName;
			}

			return fieldName;
		}

		///<summary>
		///This represent the database field name.
		///</summary>
		public string FnAcknowledged(bool includeTableName = false)
		{
			String fieldName = "Acknowledged";

			if (includeTableName)
			{
				fieldName = "UCE_Events." + fieldName;
			}

			return fieldName;
		}

		///<summary>
		///This represent the database field name.
		///</summary>
		public string FnAcknowledgedBy(bool includeTableName = false)
		{
			String fieldName = "Acknowledged_By";

			if (includeTableName)
			{
				fieldName = "UCE_Events." + fieldName;
			}

			return fieldName;
		}
	}

	[Serializable]
	[TableOrView("UCE_Events")]
	[TableName("UCE_Events")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[ExplicitColumns()]
	public class DTOBasic : IDTOBase, GUIDField
	{
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public System.Guid GUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
		[Unique.Lib.NPoco.Column("SwitchGUID")]
		public System.Guid SwitchGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Message")]
		[Unique.Lib.NPoco.Column("Message")]
		public string Message { get; set; }
		/// <summary>
		/// This is a byte, so only values from 0 to 255 can be held.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Message_Type")]
		[Unique.Lib.NPoco.Column("Message_Type")]
		public byte MessageType { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Message_Date_Time")]
		[Unique.Lib.NPoco.Column("Message_Date_Time")]
		public System.DateTime MessageDateTime { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Acknowledged")]
		[Unique.Lib.NPoco.Column("Acknowledged")]
		public bool Acknowledged { get; set; }
		/// <summary>
		/// IsMatch treats null and an empty string as different values.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Acknowledged_By")]
		[Unique.Lib.NPoco.Column("Acknowledged_By")]
		public string AcknowledgedBy { get; set; }

		/// <summary>
		/// This is a shallow copy. Every field is a value type or an immutable string, so the copy
		/// shares no mutable state.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}

	public class Compare
	{
		/// <summary>
		/// This throws if either argument is null. All seven fields must be equal, so a change to
		/// the acknowledgement alone produces a mismatch. Message is compared in full, ordinally
		/// and case-sensitively. MessageDateTime compares ticks only and ignores DateTimeKind.
		/// </summary>
		public static Boolean IsMatch(DTOBasic first, DTOBasic second)
		{
			if (first.GUID != second.GUID) return false;
			if (first.SwitchGUID != second.SwitchGUID) return false;
			if (first.Message != second.Message) return false;
			if (first.MessageType != second.MessageType) return false;
			if (first.MessageDateTime != second.MessageDateTime) return false;
			if (first.Acknowledged != second.Acknowledged) return false;
			if (first.AcknowledgedBy != second.AcknowledgedBy) return false;
			return true;
		}
	}

	public class Query : CommonTableQuery<DTOBasic>
	{
		/// <summary>
		/// A new helper is built on every call, and nothing is cached.
		/// </summary>
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
