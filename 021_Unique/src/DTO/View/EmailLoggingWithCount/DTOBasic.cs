/*
 * Describes the EmailLoggingWithCount view for data access through three cooperating types.
 * SchemaDef holds the view name and twelve column names as compile-time constants, and SchemaName
 * exposes each as a method returning the bare name or the view-qualified one. DTOBasic maps a row
 * onto typed properties whose NPoco and reflection column attributes both read those constants, so
 * one edit in SchemaDef keeps both mappings and the name methods aligned. Query binds CommonQuery
 * to DTOBasic and declares nothing else.
 */
namespace Unique.DTO.View.EmailLoggingWithCount
{
	using System;
	using Unique.CoreBase.Root.DAOCore.DAODataCommand;
	using Unique.Utilities.DTO.Reflection;
	using NPoco = Unique.Lib.NPoco;
    using Unique.CoreBase.DTO;

    public class SchemaDef
    {

        #region Table Detail

		public const String TableOrViewName = "EmailLoggingWithCount";

		#endregion // Table Detail

        #region Column Name

		/// <summary>
		/// Each constant is the exact column name in the view, with underscores, while the matching
		/// property drops them; for example, Message_Body maps to MessageBody.
		/// </summary>
		public const String FdGUID = "GUID";
		public const String FdSubject = "Subject";
		public const String FdMessageBody = "Message_Body";
		public const String FdSendTo = "Send_To";
		public const String FdErrorMessage = "Error_Message";
		public const String FdErrorDetails = "Error_Details";
		public const String FdErrorDate = "Error_Date";
		public const String FdResendStatus = "Resend_Status";
		public const String FdSentFrom = "Sent_From";
		public const String FdSuccessfullyResentTo = "Successfully_Resent_To";
		public const String FdFailedToResendTo = "Failed_To_Resend_To";
		/// <summary>
		/// This is the same column-name string as the Attachment_Count constant of the
		/// EmailAttachmentCount view. The two SchemaDef classes sit in different namespaces, so
		/// neither refers to the other.
		/// </summary>
		public const String FdAttachmentCount = "Attachment_Count";
        #endregion // Column Name
    }

    public class SchemaName
    {

        #region Table Detail

		/// <summary>
		/// Returns the constant through an instance method, so callers need a SchemaName instance
		/// even though the class holds no state.
		/// </summary>
		public String TableOrViewName() {	return  SchemaDef.TableOrViewName;}

		#endregion // Table Detail

        #region Column Name

		/// <summary>
		/// FnGUID(true) returns "EmailLoggingWithCount.GUID" and FnGUID() returns "GUID". Each Fn
		/// method below repeats this with its own column.
		/// </summary>
		public String FnGUID(Boolean includeTableName = false)
		{
			String fieldName = SchemaDef.FdGUID;
			if (includeTableName)
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName;
		}
		public String FnSubject(Boolean includeTableName = false)
		{
			String fieldName = SchemaDef.FdSubject;
			if (includeTableName)
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName;
		}
		public String FnMessageBody(Boolean includeTableName = false)
		{
			String fieldName = SchemaDef.FdMessageBody;
			if (includeTableName)
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName;
		}
		public String FnSendTo(Boolean includeTableName = false)
		{
			String fieldName = SchemaDef.FdSendTo;
			if (includeTableName)
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName;
		}
		public String FnErrorMessage(Boolean includeTableName = false)
		{
			String fieldName = SchemaDef.FdErrorMessage;
			if (includeTableName)
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName;
		}
		public String FnErrorDetails(Boolean includeTableName = false)
		{
			String fieldName = SchemaDef.FdErrorDetails;
			if (includeTableName)
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName;
		}
		public String FnErrorDate(Boolean includeTableName = false)
		{
			String fieldName = SchemaDef.FdErrorDate;
			if (includeTableName)
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName;
		}
		public String FnResendStatus(Boolean includeTableName = false)
		{
			String fieldName = SchemaDef.FdResendStatus;
			if (includeTableName)
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName;
		}
		public String FnSentFrom(Boolean includeTableName = false)
		{
			String fieldName = SchemaDef.FdSentFrom;
			if (includeTableName)
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName;
		}
		public String FnSuccessfullyResentTo(Boolean includeTableName = false)
		{
			String fieldName = SchemaDef.FdSuccessfullyResentTo;
			if (includeTableName)
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName;
		}
		public String FnFailedToResendTo(Boolean includeTableName = false)
		{
			String fieldName = SchemaDef.FdFailedToResendTo;
			if (includeTableName)
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName;
		}
		public String FnAttachmentCount(Boolean includeTableName = false)
		{
			String fieldName = SchemaDef.FdAttachmentCount;
			if (includeTableName)
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName;
		}
        #endregion // Column Name
    }

    /// <summary>
    /// NPoco.ExplicitColumns limits NPoco to properties that carry its column attribute. The class
    /// also declares GUIDField alongside IDTOBase.
    /// </summary>
    [Serializable]

	[TableOrView(SchemaDef.TableOrViewName)]
	[NPoco.TableName(SchemaDef.TableOrViewName)]
	[NPoco.ExplicitColumns]

	public class DTOBasic : IDTOBase, GUIDField
    {

		#region GUID

		[Column(SchemaDef.FdGUID)]
		[NPoco.Column(SchemaDef.FdGUID)]
		public Guid GUID { get; set; }
		#endregion

		#region Subject

		[Column(SchemaDef.FdSubject)]
		[NPoco.Column(SchemaDef.FdSubject)]
		public String Subject { get; set; }
		#endregion

		#region Message_Body

		[Column(SchemaDef.FdMessageBody)]
		[NPoco.Column(SchemaDef.FdMessageBody)]
		public String MessageBody { get; set; }
		#endregion

		#region Send_To

		[Column(SchemaDef.FdSendTo)]
		[NPoco.Column(SchemaDef.FdSendTo)]
		public String SendTo { get; set; }
		#endregion

		#region Error_Message

		[Column(SchemaDef.FdErrorMessage)]
		[NPoco.Column(SchemaDef.FdErrorMessage)]
		public String ErrorMessage { get; set; }
		#endregion

		#region Error_Details

		[Column(SchemaDef.FdErrorDetails)]
		[NPoco.Column(SchemaDef.FdErrorDetails)]
		public String ErrorDetails { get; set; }
		#endregion

		#region Error_Date

		/// <summary>
		/// ErrorDate is a non-nullable DateTime, so an instance not filled from a row reads
		/// DateTime.MinValue.
		/// </summary>
		[Column(SchemaDef.FdErrorDate)]
		[NPoco.Column(SchemaDef.FdErrorDate)]
		public DateTime ErrorDate { get; set; }
		#endregion

		#region Resend_Status

		/// <summary>
		/// Resend_Status is held as a Byte, so its values must fall within 0 to 255.
		/// </summary>
		[Column(SchemaDef.FdResendStatus)]
		[NPoco.Column(SchemaDef.FdResendStatus)]
		public Byte ResendStatus { get; set; }
		#endregion

		#region Sent_From

		[Column(SchemaDef.FdSentFrom)]
		[NPoco.Column(SchemaDef.FdSentFrom)]
		public String SentFrom { get; set; }
		#endregion

		#region Successfully_Resent_To

		[Column(SchemaDef.FdSuccessfullyResentTo)]
		[NPoco.Column(SchemaDef.FdSuccessfullyResentTo)]
		public String SuccessfullyResentTo { get; set; }
		#endregion

		#region Failed_To_Resend_To

		[Column(SchemaDef.FdFailedToResendTo)]
		[NPoco.Column(SchemaDef.FdFailedToResendTo)]
		public String FailedToResendTo { get; set; }
		#endregion

		#region Attachment_Count

		/// <summary>
		/// The only nullable value-type property in this class: a database null maps to null here
		/// rather than to 0.
		/// </summary>
		[Column(SchemaDef.FdAttachmentCount)]
		[NPoco.Column(SchemaDef.FdAttachmentCount)]
		public Int32? AttachmentCount { get; set; }
		#endregion

        public DTOBasic Copy()
        {
            // MemberwiseClone copies each property. The strings are shared but immutable, so edits
            // to the copy do not affect the original.
            return (DTOBasic)this.MemberwiseClone();
        }
	}

	/// <summary>
	/// Empty subclass: all query behaviour comes from CommonQuery, with DTOBasic as its row type.
	/// </summary>
	public class Query : CommonQuery<DTOBasic>
	{
	}
}
