/*
 * Maps the Last911Directory table, keyed by DirectoryLineGUID rather than GUID and carrying a
 * nullable VersionStamp. The schema classes give its names as constants or as optionally
 * table-qualified strings. DTOBasic holds a row for both attribute-driven mapping layers, Compare
 * tests equality, and Query.GetHelper returns a helper over the row type and SchemaName.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using System.ComponentModel.DataAnnotations.Schema;
using Unique.CoreBase.DTO;
using Unique.DTO.Table.Last911Directory;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.Last911Directory
{
	#region schema
	public class SchemaDef
	{
		public const string TableOrViewName = "Last911Directory";
		public const string FdDirectoryLineGUID = "DirectoryLineGUID";
		public const string FdVersionStamp = "VersionStamp";
	}

	public class SchemaName
	{

		new public string TableOrViewName() { return "Last911Directory"; }

		public string FnDirectoryLineGUID(bool includeTableName = false)
		{
			string name = "DirectoryLineGUID" ;
			if(includeTableName)
			{
				name = "Last911Directory." + name;
			}
			return name;
		}

		public string FnVersionStamp(bool includeTableName = false)
		{
			string name = "VersionStamp" ;
			if(includeTableName)
			{
				name = "Last911Directory." + name;
			}
			return name;
		}
	}

	#endregion schema

	/// <summary>
	/// Unlike the GUID-keyed rows beside it, this class does not implement GUIDField; its key
	/// property is DirectoryLineGUID.
	/// </summary>
	[Serializable, TableOrView("Last911Directory"), TableName("Last911Directory")]
	[Unique.Lib.NPoco.PrimaryKey("DirectoryLineGUID"), ExplicitColumns]
	public class DTOBasic : IDTOBase {

		#region primary key and calculated properties

		[Unique.Utilities.DTO.Reflection.PrimaryKey, Unique.Utilities.DTO.Reflection.Column("DirectoryLineGUID"), Unique.Lib.NPoco.Column("DirectoryLineGUID")]
		public Guid DirectoryLineGUID { get; set; }
		#endregion primary key and calculated properties

		#region additional recognized columns

		/// <summary>
		/// Nullable long, so a NULL column can be held as null, distinct from 0.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("VersionStamp"), Unique.Lib.NPoco.Column("VersionStamp")]
		public long? VersionStamp { get; set;}
		#endregion additional recognized columns

		new public DTOBasic Copy()
		{
			return (DTOBasic)MemberwiseClone();
		}
	}
	public class Compare
	{
		static public bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if(first.DirectoryLineGUID != second.DirectoryLineGUID) return false;
			// Lifted comparison on long?: null matches null, but null against 0 counts as a
			// difference.
			if(first.VersionStamp != second.VersionStamp) return false;
	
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
