/*
 * Maps the LatePaymentNoticeBody table, a GUID-keyed row holding DocumentBodyHTML text linked to a
 * NoticeTemplateGUID. SchemaDef and SchemaName provide its names as constants or as optionally
 * table-qualified strings. DTOBasic carries a row, Compare tests two rows across all three
 * columns, and Query.GetHelper returns a helper bound to DTOBasic and SchemaName.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using System.ComponentModel.DataAnnotations.Schema;
using Unique.CoreBase.DTO;
using Unique.DTO.Table.LatePaymentNoticeBody;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.LatePaymentNoticeBody
{
	#region schema
	public class SchemaDef
	{
		public const string TableOrViewName = "LatePaymentNoticeBody";
		public const string FdGUID = "GUID";
		public const string FdNoticeTemplateGUID = "NoticeTemplateGUID";
		public const string FdDocumentBodyHTML = "DocumentBodyHTML";
	}

	public class SchemaName
	{

		new public string TableOrViewName() { return "LatePaymentNoticeBody"; }

		public string FnGUID(bool includeTableName = false)
		{
			string name = "GUID" ;
			if(includeTableName)
			{
				name = "LatePaymentNoticeBody." + name;
			}
			return name;
		}

		public string FnNoticeTemplateGUID(bool includeTableName = false)
		{
			string name = "NoticeTemplateGUID" ;
			if(includeTableName)
			{
				name = "LatePaymentNoticeBody." + name;
			}
			return name;
		}

		public string FnDocumentBodyHTML(bool includeTableName = false)
		{
			string name = "DocumentBodyHTML" ;
			if(includeTableName)
			{
				name = "LatePaymentNoticeBody." + name;
			}
			return name;
		}
	}

	#endregion schema

	[Serializable, TableOrView("LatePaymentNoticeBody"), TableName("LatePaymentNoticeBody")]
	[Unique.Lib.NPoco.PrimaryKey("GUID"), ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField {

		#region primary key and calculated properties

		[Unique.Utilities.DTO.Reflection.PrimaryKey, Unique.Utilities.DTO.Reflection.Column("GUID"), Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }
		#endregion primary key and calculated properties

		#region additional recognized columns

		[Unique.Utilities.DTO.Reflection.Column("NoticeTemplateGUID"), Unique.Lib.NPoco.Column("NoticeTemplateGUID")]
		public Guid NoticeTemplateGUID { get; set;}
		/// <summary>
		/// The HTML is held as a raw string; nothing here parses, escapes or checks it.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("DocumentBodyHTML"), Unique.Lib.NPoco.Column("DocumentBodyHTML")]
		public string DocumentBodyHTML { get; set;}
		#endregion additional recognized columns

		/// <summary>
		/// Shallow copy: the clone shares the original's DocumentBodyHTML string reference, which
		/// costs nothing even for a large body, and because strings are immutable, assigning new
		/// HTML to one leaves the other unchanged.
		/// </summary>
		new public DTOBasic Copy()
		{
			return (DTOBasic)MemberwiseClone();
		}
	}
	public class Compare
	{
		/// <summary>
		/// Compares the whole HTML text ordinally, so a single whitespace or letter-case difference
		/// makes the rows unequal; the cost grows with the length of the body.
		/// </summary>
		static public bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if(first.GUID != second.GUID) return false;
			if(first.NoticeTemplateGUID != second.NoticeTemplateGUID) return false;
			if(first.DocumentBodyHTML != second.DocumentBodyHTML) return false;
	
			return true;
		}
	}
	public class Query: CommonTableQuery<DTOBasic>
	{
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
