/*
 * Maps the LastReportByUser table, which stores a MenuKey, ReportKey and SchemaKey alongside a
 * UserGUID, plus nullable Page and PageSize numbers. SchemaDef gives the table and column names as
 * constants, and SchemaName gives them as strings that can carry the table prefix. DTOBasic holds
 * a row, Compare checks two rows across all seven columns, and Query.GetHelper returns a query
 * helper tied to DTOBasic and SchemaName.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using System.ComponentModel.DataAnnotations.Schema;
using Unique.CoreBase.DTO;
using Unique.DTO.Table.LastReportByUser;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.LastReportByUser
{
	#region schema
	public class SchemaDef
	{
		public const string TableOrViewName = "LastReportByUser";
		public const string FdGUID = "GUID";
		public const string FdUserGUID = "UserGUID";
		public const string FdMenuKey = "MenuKey";
		public const string FdReportKey = "ReportKey";
		public const string FdSchemaKey = "SchemaKey";
		public const string FdPage = "Page";
		public const string FdPageSize = "PageSize";
	}

	public class SchemaName
	{

		new public string TableOrViewName() { return "LastReportByUser"; }

		public string FnGUID(bool includeTableName = false)
		{
			string name = "GUID" ;
			if(includeTableName)
			{
				name = "LastReportByUser." + name;
			}
			return name;
		}

		public string FnUserGUID(bool includeTableName = false)
		{
			string name = "UserGUID" ;
			if(includeTableName)
			{
				name = "LastReportByUser." + name;
			}
			return name;
		}

		public string FnMenuKey(bool includeTableName = false)
		{
			string name = "MenuKey" ;
			if(includeTableName)
			{
				name = "LastReportByUser." + name;
			}
			return name;
		}

		public string FnReportKey(bool includeTableName = false)
		{
			string name = "ReportKey" ;
			if(includeTableName)
			{
				name = "LastReportByUser." + name;
			}
			return name;
		}

		public string FnSchemaKey(bool includeTableName = false)
		{
			string name = "SchemaKey" ;
			if(includeTableName)
			{
				name = "LastReportByUser." + name;
			}
			return name;
		}

		/// <summary>
		/// Returns "Page", or "LastReportByUser.Page" with includeTableName, which keeps the column
		/// distinct when another joined table also has a Page column.
		/// </summary>
		public string FnPage(bool includeTableName = false)
		{
			string name = "Page" ;
			if(includeTableName)
			{
				name = "LastReportByUser." + name;
			}
			return name;
		}

		public string FnPageSize(bool includeTableName = false)
		{
			string name = "PageSize" ;
			if(includeTableName)
			{
				name = "LastReportByUser." + name;
			}
			return name;
		}
	}

	#endregion schema

	/// <summary>
	/// Serializable and implements GUIDField through its GUID key; the same column names sit in
	/// SchemaDef, in SchemaName and in each property's two Column attributes, and all of these must
	/// be kept in step.
	/// </summary>
	[Serializable, TableOrView("LastReportByUser"), TableName("LastReportByUser")]
	[Unique.Lib.NPoco.PrimaryKey("GUID"), ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField {

		#region primary key and calculated properties

		[Unique.Utilities.DTO.Reflection.PrimaryKey, Unique.Utilities.DTO.Reflection.Column("GUID"), Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }
		#endregion primary key and calculated properties

		#region additional recognized columns

		[Unique.Utilities.DTO.Reflection.Column("UserGUID"), Unique.Lib.NPoco.Column("UserGUID")]
		public Guid UserGUID { get; set;}
		[Unique.Utilities.DTO.Reflection.Column("MenuKey"), Unique.Lib.NPoco.Column("MenuKey")]
		public string MenuKey { get; set;}
		[Unique.Utilities.DTO.Reflection.Column("ReportKey"), Unique.Lib.NPoco.Column("ReportKey")]
		public string ReportKey { get; set;}
		[Unique.Utilities.DTO.Reflection.Column("SchemaKey"), Unique.Lib.NPoco.Column("SchemaKey")]
		public string SchemaKey { get; set;}
		/// <summary>
		/// Nullable int: a stored NULL Page stays null instead of becoming 0, so callers must
		/// handle the missing case before using it as a page number.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Page"), Unique.Lib.NPoco.Column("Page")]
		public int? Page { get; set;}
		[Unique.Utilities.DTO.Reflection.Column("PageSize"), Unique.Lib.NPoco.Column("PageSize")]
		public int? PageSize { get; set;}
		#endregion additional recognized columns

		new public DTOBasic Copy()
		{
			return (DTOBasic)MemberwiseClone();
		}
	}
	public class Compare
	{
		/// <summary>
		/// Returns false at the first differing column, checked in declaration order. Page and
		/// PageSize use lifted int? comparison: null equals null, but null against 1 differs. A
		/// null argument throws NullReferenceException.
		/// </summary>
		static public bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if(first.GUID != second.GUID) return false;
			if(first.UserGUID != second.UserGUID) return false;
			if(first.MenuKey != second.MenuKey) return false;
			if(first.ReportKey != second.ReportKey) return false;
			if(first.SchemaKey != second.SchemaKey) return false;
			if(first.Page != second.Page) return false;
			if(first.PageSize != second.PageSize) return false;
	
			return true;
		}
	}
	public class Query: CommonTableQuery<DTOBasic>
	{
		/// <summary>
		/// Creates a new InstanceTableQuery on every call; no instance is shared between callers.
		/// </summary>
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
