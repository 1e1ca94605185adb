/*
 * Maps the EmailLogging table. SchemaDef and SchemaName give the table and column names, and
 * DTOBasic holds one row bound through NPoco and Reflection Column attributes. Compare tests two
 * rows for equal values, and Query returns a table query helper typed by DTOBasic and SchemaName.
 * The classes hold no shared state, and each column's literal is repeated in SchemaDef, SchemaName
 * and the attributes, so all three must change together.
 */
using System;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
namespace Unique.DTO.Table.EmailLogging
{
	/// <summary>
	/// The constant identifiers drop the underscores that their values keep, e.g. FdErrorDate is
	/// "Error_Date", so SQL must use the value.
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = "EmailLogging";
		public const string FdGUID = "GUID";
		public const string FdSubject = "Subject";
		public const string FdMessageBody = "Message_Body";
		public const string FdSendTo = "Send_To";
		public const string FdErrorMessage = "Error_Message";
		public const string FdErrorDetails = "Error_Details";
		public const string FdErrorDate = "Error_Date";
		public const string FdResendStatus = "Resend_Status";
		public const string FdSentFrom = "Sent_From";
		public const string FdSuccessfullyResentTo = "Successfully_Resent_To";
		public const string FdFailedToResendTo = "Failed_To_Resend_To";
	}
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "EmailLogging";
		}
		/// <summary>
		/// FnGUID(true) gives "EmailLogging.GUID". The qualified form separates this key from the
		/// GUID column that each other table in these files also has.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string ret = "GUID";
			if (includeTableName)
			{
				ret = "EmailLogging." + ret;
			}
			return ret;
		}
		public string FnSubject(bool includeTableName = false)
		{
			string ret = "Subject";
			if (includeTableName)
			{
				ret = "EmailLogging." + ret;
			}
			return ret;
		}
		public string FnMessageBody(bool includeTableName = false)
		{
			string ret = "Message_Body";
			if (includeTableName)
			{
				ret = "EmailLogging." + ret;
			}
			return ret;
		}
		public string FnSendTo(bool includeTableName = false)
		{
			string ret = "Send_To";
			if (includeTableName)
			{
				ret = "EmailLogging." + ret;
			}
			return ret;
		}
		public string FnErrorMessage(bool includeTableName = false)
		{
			string ret = "Error_Message";
			if (includeTableName)
			{
				ret = "EmailLogging." + ret;
			}
			return ret;
		}
		public string FnErrorDetails(bool includeTableName = false)
		{
			string ret = "Error_Details";
			if (includeTableName)
			{
				ret = "EmailLogging." + ret;
			}
			return ret;
		}
		public string FnErrorDate(bool includeTableName = false)
		{
			string ret = "Error_Date";
			if (includeTableName)
			{
				ret = "EmailLogging." + ret;
			}
			return ret;
		}
		public string FnResendStatus(bool includeTableName = false)
		{
			string ret = "Resend_Status";
			if (includeTableName)
			{
				ret = "EmailLogging." + ret;
			}
			return ret;
		}
		public string FnSentFrom(bool includeTableName = false)
		{
			string ret = "Sent_From";
			if (includeTableName)
			{
				ret = "EmailLogging." + ret;
			}
			return ret;
		}
		public string FnSuccessfullyResentTo(bool includeTableName = false)
		{
			string ret = "Successfully_Resent_To";
			if (includeTableName)
			{
				ret = "EmailLogging." + ret;
			}
			return ret;
		}
		/// <summary>
		/// This is the last accessor. A column added to SchemaDef needs a method like this one, so
		/// that both classes keep listing the same columns.
		/// </summary>
		public string FnFailedToResendTo(bool includeTableName = false)
		{
			string ret = "Failed_To_Resend_To";
			if (includeTableName)
			{
				ret = "EmailLogging." + ret;
			}
			return ret;
		}
	}
	//===========================
	[Serializable]
	[TableOrView("EmailLogging")]
	[TableName("EmailLogging")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[ExplicitColumns()]
	public class DTOBasic : IDTOBase, GUIDField
	{
		/// <summary>
		/// ExplicitColumns on the class means NPoco maps only properties that carry its Column
		/// attribute. Each property therefore carries one, paired with a Reflection Column
		/// attribute naming the same column.
		/// </summary>
		[Unique.Lib.NPoco.Column("GUID")]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Utilities.DTO.Reflection.PrimaryKey()]
		public Guid GUID { get; set; }
		[Unique.Lib.NPoco.Column("Subject")]
		[Unique.Utilities.DTO.Reflection.Column("Subject")]
		public string Subject { get; set; }
		[Unique.Lib.NPoco.Column("Message_Body")]
		[Unique.Utilities.DTO.Reflection.Column("Message_Body")]
		public string MessageBody { get; set; }
		[Unique.Lib.NPoco.Column("Send_To")]
		[Unique.Utilities.DTO.Reflection.Column("Send_To")]
		public string SendTo { get; set; }
		[Unique.Lib.NPoco.Column("Error_Message")]
		[Unique.Utilities.DTO.Reflection.Column("Error_Message")]
		public string ErrorMessage { get; set; }
		[Unique.Lib.NPoco.Column("Error_Details")]
		[Unique.Utilities.DTO.Reflection.Column("Error_Details")]
		public string ErrorDetails { get; set; }
		/// <summary>
		/// ErrorDate is a non-nullable DateTime, so a new DTOBasic holds DateTime.MinValue here
		/// until it is set.
		/// </summary>
		[Unique.Lib.NPoco.Column("Error_Date")]
		[Unique.Utilities.DTO.Reflection.Column("Error_Date")]
		public DateTime ErrorDate { get; set; }
		/// <summary>
		/// ResendStatus is a byte, giving values 0 to 255; this class sets no meaning for them and
		/// no narrower range.
		/// </summary>
		[Unique.Lib.NPoco.Column("Resend_Status")]
		[Unique.Utilities.DTO.Reflection.Column("Resend_Status")]
		public byte ResendStatus { get; set; }
		[Unique.Lib.NPoco.Column("Sent_From")]
		[Unique.Utilities.DTO.Reflection.Column("Sent_From")]
		public string SentFrom { get; set; }
		[Unique.Lib.NPoco.Column("Successfully_Resent_To")]
		[Unique.Utilities.DTO.Reflection.Column("Successfully_Resent_To")]
		public string SuccessfullyResentTo { get; set; }
		[Unique.Lib.NPoco.Column("Failed_To_Resend_To")]
		[Unique.Utilities.DTO.Reflection.Column("Failed_To_Resend_To")]
		public string FailedToResendTo { get; set; }
		/// <summary>
		/// This is a shallow MemberwiseClone. The Guid, DateTime and byte fields are copied by
		/// value and the strings are immutable, so the copy can be edited without touching the
		/// source.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)MemberwiseClone();
		}
	}
	//===========================
	public class Compare
	{
		/// <summary>
		/// Stops at the first differing field. ErrorDate uses DateTime's != operator, which
		/// compares ticks only, so two dates with equal ticks but a different Kind still match.
		/// Strings, including long ones such as MessageBody, compare ordinally and
		/// case-sensitively, and null matches only null. A null argument throws
		/// NullReferenceException.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if (first.GUID != second.GUID)
			{
				return false;
			}
			if (first.Subject != second.Subject)
			{
				return false;
			}
			if (first.MessageBody != second.MessageBody)
			{
				return false;
			}
			if (first.SendTo != second.SendTo)
			{
				return false;
			}
			if (first.ErrorMessage != second.ErrorMessage)
			{
				return false;
			}
			if (first.ErrorDetails != second.ErrorDetails)
			{
				return false;
			}
			if (first.ErrorDate != second.ErrorDate)
			{
				return false;
			}
			if (first.ResendStatus != second.ResendStatus)
			{
				return false;
			}
			if (first.SentFrom != second.SentFrom)
			{
				return false;
			}
			if (first.SuccessfullyResentTo != second.SuccessfullyResentTo)
			{
				return false;
			}
			if (first.FailedToResendTo != second.FailedToResendTo)
			{
				return false;
			}
			return true;
		}
	}
	//===========================
	public class Query : CommonTableQuery<DTOBasic>
	{
		/// <summary>
		/// Each call builds a new helper; nothing is cached.
		/// </summary>
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
