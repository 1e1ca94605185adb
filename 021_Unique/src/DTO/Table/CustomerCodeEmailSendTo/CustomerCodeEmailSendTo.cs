/*
 * Maps the CustomerCodeEmailSendTo table in four parts. SchemaDef and SchemaName give the table
 * and column names, as constants and as methods that can prefix the table name. DTOBasic holds one
 * row, bound to those columns through NPoco and Reflection attributes that carry the same
 * literals. Compare checks two rows field by field, and Query returns a table query helper typed
 * by DTOBasic and SchemaName. The classes share no state, and each name is repeated as a literal
 * across them, so renaming a column means editing every copy.
 */
using System;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
namespace Unique.DTO.Table.CustomerCodeEmailSendTo
{
	/// <summary>
	/// C# copies const values into the assemblies that use them, so a changed value reaches callers
	/// only after they are rebuilt.
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = "CustomerCodeEmailSendTo";
		public const string FdGUID = "GUID";
		public const string FdCustomerCodeGUID = "CustomerCodeGUID";
		public const string FdEmailType = "Email_Type";
		public const string FdSendToType = "Send_To_Type";
		public const string FdEmailAddress = "Email_Address";
	}
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "CustomerCodeEmailSendTo";
		}
		/// <summary>
		/// Returns the bare column name, or with includeTableName true the table-qualified one:
		/// FnGUID(true) gives "CustomerCodeEmailSendTo.GUID", which keeps it apart from another
		/// joined table's GUID.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string ret = "GUID";
			if (includeTableName)
			{
				ret = "CustomerCodeEmailSendTo." + ret;
			}
			return ret;
		}
		public string FnCustomerCodeGUID(bool includeTableName = false)
		{
			string ret = "CustomerCodeGUID";
			if (includeTableName)
			{
				ret = "CustomerCodeEmailSendTo." + ret;
			}
			return ret;
		}
		public string FnEmailType(bool includeTableName = false)
		{
			string ret = "Email_Type";
			if (includeTableName)
			{
				ret = "CustomerCodeEmailSendTo." + ret;
			}
			return ret;
		}
		public string FnSendToType(bool includeTableName = false)
		{
			string ret = "Send_To_Type";
			if (includeTableName)
			{
				ret = "CustomerCodeEmailSendTo." + ret;
			}
			return ret;
		}
		public string FnEmailAddress(bool includeTableName = false)
		{
			string ret = "Email_Address";
			if (includeTableName)
			{
				ret = "CustomerCodeEmailSendTo." + ret;
			}
			return ret;
		}
	}
	//===========================
	[Serializable]
	[TableOrView("CustomerCodeEmailSendTo")]
	[TableName("CustomerCodeEmailSendTo")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[ExplicitColumns()]
	public class DTOBasic : IDTOBase, GUIDField
	{
		[Unique.Lib.NPoco.Column("GUID")]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Utilities.DTO.Reflection.PrimaryKey()]
		public Guid GUID { get; set; }
		[Unique.Lib.NPoco.Column("CustomerCodeGUID")]
		[Unique.Utilities.DTO.Reflection.Column("CustomerCodeGUID")]
		public Guid CustomerCodeGUID { get; set; }
		/// <summary>
		/// Email_Type and Send_To_Type are bytes, so their values lie in 0 to 255; nothing here
		/// narrows that range.
		/// </summary>
		[Unique.Lib.NPoco.Column("Email_Type")]
		[Unique.Utilities.DTO.Reflection.Column("Email_Type")]
		public byte EmailType { get; set; }
		[Unique.Lib.NPoco.Column("Send_To_Type")]
		[Unique.Utilities.DTO.Reflection.Column("Send_To_Type")]
		public byte SendToType { get; set; }
		[Unique.Lib.NPoco.Column("Email_Address")]
		[Unique.Utilities.DTO.Reflection.Column("Email_Address")]
		public string EmailAddress { get; set; }
		/// <summary>
		/// MemberwiseClone makes a shallow copy, but the fields are Guids, bytes and immutable
		/// strings, so editing the copy leaves the source unchanged.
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
		/// Returns false at the first differing field. Strings use ordinal, case-sensitive
		/// equality, so "A@x" and "a@x" differ and null matches only null. A null argument throws
		/// NullReferenceException.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if (first.GUID != second.GUID)
			{
				return false;
			}
			if (first.CustomerCodeGUID != second.CustomerCodeGUID)
			{
				return false;
			}
			if (first.EmailType != second.EmailType)
			{
				return false;
			}
			if (first.SendToType != second.SendToType)
			{
				return false;
			}
			if (first.EmailAddress != second.EmailAddress)
			{
				return false;
			}
			return true;
		}
	}
	//===========================
	public class Query : CommonTableQuery<DTOBasic>
	{
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
