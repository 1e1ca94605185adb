/*
 * Maps the LastUrlByUser table, a GUID key with a UserGUID and a Url string. The two schema
 * classes expose the names as constants or as optionally table-qualified strings. DTOBasic holds a
 * row, Compare matches rows on all three columns, and Query.GetHelper returns a helper typed on
 * DTOBasic and SchemaName.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using System.ComponentModel.DataAnnotations.Schema;
using Unique.CoreBase.DTO;
using Unique.DTO.Table.LastUrlByUser;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.LastUrlByUser
{
	#region schema
	public class SchemaDef
	{
		public const string TableOrViewName = "LastUrlByUser";
		public const string FdGUID = "GUID";
		public const string FdUserGUID = "UserGUID";
		public const string FdUrl = "Url";
	}

	public class SchemaName
	{

		new public string TableOrViewName() { return "LastUrlByUser"; }

		public string FnGUID(bool includeTableName = false)
		{
			string name = "GUID" ;
			if(includeTableName)
			{
				name = "LastUrlByUser." + name;
			}
			return name;
		}

		public string FnUserGUID(bool includeTableName = false)
		{
			string name = "UserGUID" ;
			if(includeTableName)
			{
				name = "LastUrlByUser." + name;
			}
			return name;
		}

		public string FnUrl(bool includeTableName = false)
		{
			string name = "Url" ;
			if(includeTableName)
			{
				name = "LastUrlByUser." + name;
			}
			return name;
		}
	}

	#endregion schema

	[Serializable, TableOrView("LastUrlByUser"), TableName("LastUrlByUser")]
	[Unique.Lib.NPoco.PrimaryKey("GUID"), ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField {

		#region primary key and calculated properties

		[Unique.Utilities.DTO.Reflection.PrimaryKey, Unique.Utilities.DTO.Reflection.Column("GUID"), Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }
		#endregion primary key and calculated properties

		#region additional recognized columns

		[Unique.Utilities.DTO.Reflection.Column("UserGUID"), Unique.Lib.NPoco.Column("UserGUID")]
		public Guid UserGUID { get; set;}
		/// <summary>
		/// Url is stored and compared as plain text with no parsing or normalising, so two URLs
		/// that differ only in case or a trailing slash are different values.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Url"), Unique.Lib.NPoco.Column("Url")]
		public string Url { get; set;}
		#endregion additional recognized columns

		/// <summary>
		/// Shallow copy; Url is an immutable string, so reassigning Url on the copy leaves the
		/// original's value unchanged.
		/// </summary>
		new public DTOBasic Copy()
		{
			return (DTOBasic)MemberwiseClone();
		}
	}
	public class Compare
	{
		/// <summary>
		/// Uses case-sensitive ordinal string comparison on Url, so "/Home" and "/home" do not
		/// match.
		/// </summary>
		static public bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if(first.GUID != second.GUID) return false;
			if(first.UserGUID != second.UserGUID) return false;
			if(first.Url != second.Url) return false;
	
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
