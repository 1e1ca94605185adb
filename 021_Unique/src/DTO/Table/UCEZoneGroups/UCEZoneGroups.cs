/*
 * Maps the UCE_ZoneGroups table, which has a Guid key and one text column. SchemaDef and
 * SchemaName give its names, and DTOBasic carries a row under both NPoco and reflection Column
 * attributes. Compare tests two rows for equal values, and Query returns a helper typed by
 * DTOBasic and SchemaName.
 */
namespace Unique.DTO.Table.UCEZoneGroups{
	public class SchemaDef
	{
		public const string TableOrViewName = "UCE_ZoneGroups";
		public const string FdGUID = "GUID";
		public const string FdZoneGroup = "Zone_Group";
	}

	public class SchemaName
	{
		public string TableOrViewName(){
			return "UCE_ZoneGroups";
		}


		/// <summary>
		/// FnGUID(true) yields "UCE_ZoneGroups.GUID"; without the flag only "GUID" is returned.
		/// </summary>
		public string FnGUID(bool includeTableName = false){
			string ret = "GUID";
			if (includeTableName) {
				ret = "UCE_ZoneGroups." + ret;
			}
			return ret;
		}

		public string FnZoneGroup(bool includeTableName = false){
			string ret = "Zone_Group";
			if (includeTableName) {
				ret = "UCE_ZoneGroups." + ret;
			}
			return ret;
		}

	}
}
namespace Unique.DTO.Table.UCEZoneGroups{
	using Unique.CoreBase.DTO;
	using Unique.CoreBase.Root.DAOCore.DAODataCommand;
	using Unique.Lib.NPoco;
	using Unique.Utilities.DTO.Reflection;
	using System;
	using Root = Unique.CoreBase.Root;
	[Serializable]
	[TableOrView("UCE_ZoneGroups")]
	[TableName("UCE_ZoneGroups")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Zone_Group")]
		[Unique.Lib.NPoco.Column("Zone_Group")]
		public string ZoneGroup { get; set; }

		/// <summary>
		/// Both properties are a Guid and a string, so the shallow MemberwiseClone copy can be
		/// changed without touching the original.
		/// </summary>
		public DTOBasic Copy(){
			return (DTOBasic) this.MemberwiseClone();
		}
	}
}
namespace Unique.DTO.Table.UCEZoneGroups{
	using DTO;

	public class Compare{

		/// <summary>
		/// ZoneGroup is compared with the string != operator, which is ordinal and case-sensitive:
		/// "East" and "east" differ, while two nulls match.
		/// </summary>
		public static bool IsMatch(DTOBasic first,DTOBasic second){
				if(first.GUID != second.GUID) return false;
				if(first.ZoneGroup != second.ZoneGroup) return false;
			return true;
		}
	}
}
namespace Unique.DTO.Table.UCEZoneGroups{
	using Unique.CoreBase.DTO;
	using Unique.CoreBase.Root.DAOCore.DAODataCommand;
	using Unique.Lib.NPoco;
	using Unique.Utilities.DTO.Reflection;
	using System;
	using Root = Unique.CoreBase.Root;
	public class Query : CommonTableQuery<DTOBasic>
	{
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper(){
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
