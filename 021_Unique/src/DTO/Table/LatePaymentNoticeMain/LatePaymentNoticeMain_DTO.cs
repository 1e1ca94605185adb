/*
 * Maps the LatePaymentNoticeMain table, a GUID key with Notice_Name and Email_Subject text.
 * SchemaDef gives the names as constants and SchemaName as strings optionally prefixed with the
 * table. DTOBasic holds a row with attributes for both mapping layers, Compare checks two rows for
 * equal values, and Query.GetHelper returns a helper over DTOBasic and SchemaName.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using System.ComponentModel.DataAnnotations.Schema;
using Unique.CoreBase.DTO;
using Unique.DTO.Table.LatePaymentNoticeMain;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.LatePaymentNoticeMain
{
	#region schema
	public class SchemaDef
	{
		public const string TableOrViewName = "LatePaymentNoticeMain";
		public const string FdGUID = "GUID";
		/// <summary>
		/// Both text columns carry underscores in the database ("Notice_Name", "Email_Subject")
		/// that the constant and property names leave out.
		/// </summary>
		public const string FdNoticeName = "Notice_Name";
		public const string FdEmailSubject = "Email_Subject";
	}

	public class SchemaName
	{

		new public string TableOrViewName() { return "LatePaymentNoticeMain"; }

		public string FnGUID(bool includeTableName = false)
		{
			string name = "GUID" ;
			if(includeTableName)
			{
				name = "LatePaymentNoticeMain." + name;
			}
			return name;
		}

		/// <summary>
		/// Returns "Notice_Name", or "LatePaymentNoticeMain.Notice_Name" when includeTableName is
		/// true.
		/// </summary>
		public string FnNoticeName(bool includeTableName = false)
		{
			string name = "Notice_Name" ;
			if(includeTableName)
			{
				name = "LatePaymentNoticeMain." + name;
			}
			return name;
		}

		public string FnEmailSubject(bool includeTableName = false)
		{
			string name = "Email_Subject" ;
			if(includeTableName)
			{
				name = "LatePaymentNoticeMain." + name;
			}
			return name;
		}
	}

	#endregion schema

	[Serializable, TableOrView("LatePaymentNoticeMain"), TableName("LatePaymentNoticeMain")]
	[Unique.Lib.NPoco.PrimaryKey("GUID"), ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField {

		#region primary key and calculated properties

		[Unique.Utilities.DTO.Reflection.PrimaryKey, Unique.Utilities.DTO.Reflection.Column("GUID"), Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }
		#endregion primary key and calculated properties

		#region additional recognized columns

		[Unique.Utilities.DTO.Reflection.Column("Notice_Name"), Unique.Lib.NPoco.Column("Notice_Name")]
		public string NoticeName { get; set;}
		[Unique.Utilities.DTO.Reflection.Column("Email_Subject"), Unique.Lib.NPoco.Column("Email_Subject")]
		public string EmailSubject { get; set;}
		#endregion additional recognized columns

		new public DTOBasic Copy()
		{
			return (DTOBasic)MemberwiseClone();
		}
	}
	public class Compare
	{
		/// <summary>
		/// Rows match only when GUID, NoticeName and EmailSubject are all equal; a null subject
		/// matches only another null, and the text comparison is case-sensitive.
		/// </summary>
		static public bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if(first.GUID != second.GUID) return false;
			if(first.NoticeName != second.NoticeName) return false;
			if(first.EmailSubject != second.EmailSubject) return false;
	
			return true;
		}
	}
	public class Query: CommonTableQuery<DTOBasic>
	{
		/// <summary>
		/// Returns a fresh InstanceTableQuery on each call.
		/// </summary>
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
