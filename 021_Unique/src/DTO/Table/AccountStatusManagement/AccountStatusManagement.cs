/*
 * Maps one AccountStatusManagement row, which records a status change on a billing account with
 * request and applied dates, an optional user, an optional change type and a note. SchemaDef and
 * SchemaName give the column names as constants or as methods that can prefix the table name.
 * DTOBasic carries the row under both attribute sets, Compare checks two rows property by
 * property, and Query hands out a helper built from DTOBasic and SchemaName.
 */
using System;

using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.AccountStatusManagement
{
	/// <summary>
	/// Const strings are inlined into callers at compile time, so changing a column name here also
	/// needs every consuming assembly rebuilt.
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = "AccountStatusManagement";
		public const string FdGUID = "GUID";
		public const string FdUserGUID = "UserGUID";
		public const string FdBillingAccountGUID = "BillingAccountGUID";
		public const string FdStatus = "Status";
		public const string FdDateRequested = "Date_Requested";
		public const string FdAccountStatusChangeTypeGUID = "AccountStatusChangeTypeGUID";
		public const string FdDateApplied = "Date_Applied";
		public const string FdNote = "Note";
	}

	/// <summary>
	/// Each Fn method returns the bare column name or, with includeTableName true, the qualified
	/// form, e.g. FnDateApplied(true) gives "AccountStatusManagement.Date_Applied".
	/// </summary>
	public class SchemaName
	{
		public string TableOrViewName() { return "AccountStatusManagement";}
		public string FnGUID(bool includeTableName = false) 
		{
		    string fieldName = "GUID";
		    if (includeTableName)
		    {
		        fieldName = "AccountStatusManagement" + "." + fieldName;
		    }
		    return fieldName;
		}
		public string FnUserGUID(bool includeTableName = false) 
		{
		    string fieldName = "UserGUID";
		    if (includeTableName)
		    {
		        fieldName = "AccountStatusManagement" + "." + fieldName;
		    }
		    return fieldName;
		}
		public string FnBillingAccountGUID(bool includeTableName = false) 
		{
		    string fieldName = "BillingAccountGUID";
		    if (includeTableName)
		    {
		        fieldName = "AccountStatusManagement" + "." + fieldName;
		    }
		    return fieldName;
		}
		public string FnStatus(bool includeTableName = false) 
		{
		    string fieldName = "Status";
		    if (includeTableName)
		    {
		        fieldName = "AccountStatusManagement" + "." + fieldName;
		    }
		    return fieldName;
		}
		public string FnDateRequested(bool includeTableName = false) 
		{
		    string fieldName = "Date_Requested";
		    if (includeTableName)
		    {
		        fieldName = "AccountStatusManagement" + "." + fieldName;
		    }
		    return fieldName;
		}
		public string FnAccountStatusChangeTypeGUID(bool includeTableName = false) 
		{
		    string fieldName = "AccountStatusChangeTypeGUID";
		    if (includeTableName)
		    {
		        fieldName = "AccountStatusManagement" + "." + fieldName;
		    }
		    return fieldName;
		}
		public string FnDateApplied(bool includeTableName = false) 
		{
		    string fieldName = "Date_Applied";
		    if (includeTableName)
		    {
		        fieldName = "AccountStatusManagement" + "." + fieldName;
		    }
		    return fieldName;
		}
		public string FnNote(bool includeTableName = false) 
		{
		    string fieldName = "Note";
		    if (includeTableName)
		    {
		        fieldName = "AccountStatusManagement" + "." + fieldName;
		    }
		    return fieldName;
		}
	}

	[Serializable]
	[TableOrView("AccountStatusManagement")]
	[TableName("AccountStatusManagement")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		/// <summary>
		/// Default System.Guid Value = [00000000-0000-0000-0000-000000000000]
		/// </summary>
		[Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }
		/// <summary>
		/// UserGUID may be null, while BillingAccountGUID below is a plain Guid and can never hold
		/// null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("UserGUID")]
		[Unique.Lib.NPoco.Column("UserGUID")]
		public Guid? UserGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("BillingAccountGUID")]
		[Unique.Lib.NPoco.Column("BillingAccountGUID")]
		public Guid BillingAccountGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Status")]
		[Unique.Lib.NPoco.Column("Status")]
		public byte Status { get; set; }
		/// <summary>
		/// DateRequested is a plain DateTime and always has a value, while DateApplied below is
		/// nullable.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Date_Requested")]
		[Unique.Lib.NPoco.Column("Date_Requested")]
		public DateTime DateRequested { get; set; }
		/// <summary>
		/// Nullable like UserGUID; IsMatch treats two nulls as equal and null against a value as
		/// different.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("AccountStatusChangeTypeGUID")]
		[Unique.Lib.NPoco.Column("AccountStatusChangeTypeGUID")]
		public Guid? AccountStatusChangeTypeGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Date_Applied")]
		[Unique.Lib.NPoco.Column("Date_Applied")]
		public DateTime? DateApplied { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Note")]
		[Unique.Lib.NPoco.Column("Note")]
		public string Note { get; set; }

		/// <summary>
		/// Shallow copy through MemberwiseClone; since every property is a value type, nullable
		/// value or immutable string, editing the copy leaves the original unchanged.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}

	public class Compare
	{
		/// <summary>
		/// Returns false at the first differing property. DateTime equality compares ticks only and
		/// ignores Kind, so a Utc and a Local value with the same ticks match. A null argument
		/// throws NullReferenceException.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if (first.GUID != second.GUID)														return false;
			if (first.UserGUID != second.UserGUID)												return false;
			if (first.BillingAccountGUID != second.BillingAccountGUID)							return false;
			if (first.Status != second.Status)													return false;
			if (first.DateRequested != second.DateRequested)									return false;
			if (first.AccountStatusChangeTypeGUID != second.AccountStatusChangeTypeGUID)		return false;
			if (first.DateApplied != second.DateApplied)										return false;
			if (first.Note != second.Note)														return false;
			return true;
		}
	}

	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
	{
		/// <summary>
		/// Each call returns a fresh helper; nothing is cached or shared.
		/// </summary>
		public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
