/*
 * Describes the EmailAttachmentCount view. SchemaDef names the view and its two columns, and
 * SchemaName returns those names bare or prefixed with the view name. DTOBasic maps each row onto
 * an EmailLogGuid and a nullable AttachmentCount through attributes that reuse the SchemaDef
 * constants. Query ties CommonQuery to this row type without adding members.
 */
namespace Unique.DTO.View.EmailAttachmentCount
{
	using System;
	using Unique.CoreBase.Root.DAOCore.DAODataCommand;
	using Unique.Utilities.DTO.Reflection;
	using NPoco = Unique.Lib.NPoco;
    using Unique.CoreBase.DTO;

    public class SchemaDef
    {

        #region Table Detail

		public const String TableOrViewName = "EmailAttachmentCount";

		#endregion // Table Detail

        #region Column Name

		public const String FdEmailLogGuid = "EmailLogGuid";
		public const String FdAttachmentCount = "Attachment_Count";
        #endregion // Column Name
    }

    public class SchemaName
    {

        #region Table Detail

		public String TableOrViewName() {	return  SchemaDef.TableOrViewName;}

		#endregion // Table Detail

        #region Column Name

		/// <summary>
		/// FnEmailLogGuid(true) yields "EmailAttachmentCount.EmailLogGuid"; the default false
		/// yields "EmailLogGuid".
		/// </summary>
		public String FnEmailLogGuid(Boolean includeTableName = false)
		{
			String fieldName = SchemaDef.FdEmailLogGuid;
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

    [Serializable]

	[TableOrView(SchemaDef.TableOrViewName)]
	[NPoco.TableName(SchemaDef.TableOrViewName)]
	[NPoco.ExplicitColumns]

	public class DTOBasic : IDTOBase
    {

		#region EmailLogGuid

		/// <summary>
		/// A non-nullable Guid, while AttachmentCount is Int32? and can carry a missing count as
		/// null rather than 0.
		/// </summary>
		[Column(SchemaDef.FdEmailLogGuid)]
		[NPoco.Column(SchemaDef.FdEmailLogGuid)]
		public Guid EmailLogGuid { get; set; }
		#endregion

		#region Attachment_Count

		[Column(SchemaDef.FdAttachmentCount)]
		[NPoco.Column(SchemaDef.FdAttachmentCount)]
		public Int32? AttachmentCount { get; set; }
		#endregion

        public DTOBasic Copy()
        {
            // A shallow copy is enough here, since both properties are value types.
            return (DTOBasic)this.MemberwiseClone();
        }
	}

	public class Query : CommonQuery<DTOBasic>
	{
	}
}
