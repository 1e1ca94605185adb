/*
 * Maps the LastLayoutByUser table, pairing a UserGUID with RecordLayoutKey and SchemaKey text
 * under a key column spelled "Guid". SchemaDef and SchemaName provide the table and column names,
 * and DTOBasic carries one row with the mapping attributes. Compare tests two rows field by field,
 * and Query.GetHelper hands out a query helper bound to DTOBasic and SchemaName.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using System.ComponentModel.DataAnnotations.Schema;
using Unique.CoreBase.DTO;
using Unique.DTO.Table.LastLayoutByUser;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.LastLayoutByUser
{
	#region schema
	public class SchemaDef
	{
		public const string TableOrViewName = "LastLayoutByUser";
		/// <summary>
		/// The key column is spelled "Guid", not "GUID" as in most neighbouring tables, and SQL
		/// built from these names carries this casing.
		/// </summary>
		public const string FdGuid = "Guid";
		public const string FdRecordLayoutKey = "RecordLayoutKey";
		public const string FdSchemaKey = "SchemaKey";
		public const string FdUserGUID = "UserGUID";
	}

	public class SchemaName
	{

		new public string TableOrViewName() { return "LastLayoutByUser"; }

		public string FnGuid(bool includeTableName = false)
		{
			string name = "Guid" ;
			if(includeTableName)
			{
				name = "LastLayoutByUser." + name;
			}
			return name;
		}

		public string FnRecordLayoutKey(bool includeTableName = false)
		{
			string name = "RecordLayoutKey" ;
			if(includeTableName)
			{
				name = "LastLayoutByUser." + name;
			}
			return name;
		}

		public string FnSchemaKey(bool includeTableName = false)
		{
			string name = "SchemaKey" ;
			if(includeTableName)
			{
				name = "LastLayoutByUser." + name;
			}
			return name;
		}

		public string FnUserGUID(bool includeTableName = false)
		{
			string name = "UserGUID" ;
			if(includeTableName)
			{
				name = "LastLayoutByUser." + name;
			}
			return name;
		}
	}

	#endregion schema

	/// <summary>
	/// Unlike most rows here, this class does not implement GUIDField; its key property is named
	/// Guid.
	/// </summary>
	[Serializable, TableOrView("LastLayoutByUser"), TableName("LastLayoutByUser")]
	[Unique.Lib.NPoco.PrimaryKey("Guid"), ExplicitColumns]
	public class DTOBasic : IDTOBase {

		#region primary key and calculated properties

		/// <summary>
		/// A property named Guid of type Guid is legal C#; inside this class, Guid still resolves
		/// to the type wherever a type is expected.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.PrimaryKey, Unique.Utilities.DTO.Reflection.Column("Guid"), Unique.Lib.NPoco.Column("Guid")]
		public Guid Guid { get; set; }
		#endregion primary key and calculated properties

		#region additional recognized columns

		[Unique.Utilities.DTO.Reflection.Column("RecordLayoutKey"), Unique.Lib.NPoco.Column("RecordLayoutKey")]
		public string RecordLayoutKey { get; set;}
		[Unique.Utilities.DTO.Reflection.Column("SchemaKey"), Unique.Lib.NPoco.Column("SchemaKey")]
		public string SchemaKey { get; set;}
		[Unique.Utilities.DTO.Reflection.Column("UserGUID"), Unique.Lib.NPoco.Column("UserGUID")]
		public Guid UserGUID { get; set;}
		#endregion additional recognized columns

		new public DTOBasic Copy()
		{
			return (DTOBasic)MemberwiseClone();
		}
	}
	public class Compare
	{
		/// <summary>
		/// All four columns must be equal; the two key strings compare ordinally and
		/// case-sensitively, so "Grid" and "grid" differ.
		/// </summary>
		static public bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if(first.Guid != second.Guid) return false;
			if(first.RecordLayoutKey != second.RecordLayoutKey) return false;
			if(first.SchemaKey != second.SchemaKey) return false;
			if(first.UserGUID != second.UserGUID) return false;
	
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
