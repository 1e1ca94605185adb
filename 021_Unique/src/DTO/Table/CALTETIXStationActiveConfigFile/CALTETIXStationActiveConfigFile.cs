/*
 * Maps CALTETIXStationActiveConfigFile rows onto DTOBasic for NPoco. Each row has a GUID key, two
 * further Guid columns, a boolean flag, an applied date, a relative path and a text body.
 * SchemaDef and SchemaName expose the table and column names, and those names have to stay
 * identical to the literals in the property attributes. Compare tests two rows for equal values
 * across every mapped column, and Query.GetHelper gives out a query helper bound to DTOBasic and
 * SchemaName.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Enum = System.Enum;
using NPoco = Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Utilities= Unique.Utilities;

namespace Unique.DTO.Table.CALTETIXStationActiveConfigFile
{

	public class SchemaDef
	{
		public const string TableOrViewName = "CALTETIXStationActiveConfigFile";
		public const string FdGUID = "GUID";
		public const string FdCALTETIXStationGUID = "CALTETIXStationGUID";
		public const string FdCALTETIXConfigFileGUID = "CALTETIXConfigFileGUID";
		public const string FdConfigFileGeneratedbycairsSystem = "Config_File_Generated_by_cairs_System";
		public const string FdConfigFileDateApplied = "Config_File_Date_Applied";
		public const string FdConfigFileRelativePath = "Config_File_Relative_Path";
		public const string FdConfigFileText = "Config_File_Text";
	}

	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "CALTETIXStationActiveConfigFile";
		}
		/// <summary>
		/// With includeTableName true the name is table-qualified. For example, FnGUID(true) gives
		/// "CALTETIXStationActiveConfigFile.GUID", which stays unambiguous in a join with another table
		/// that also has a GUID column.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string fName = "GUID";
			if (includeTableName) { fName = "CALTETIXStationActiveConfigFile." + fName; }
			return fName;
		}
		public string FnCALTETIXStationGUID(bool includeTableName = false)
		{
			string fName = "CALTETIXStationGUID";
			if (includeTableName) { fName = "CALTETIXStationActiveConfigFile." + fName; }
			return fName;
		}
		public string FnCALTETIXConfigFileGUID(bool includeTableName = false)
		{
			string fName = "CALTETIXConfigFileGUID";
			if (includeTableName) { fName = "CALTETIXStationActiveConfigFile." + fName; }
			return fName;
		}
		public string FnConfigFileGeneratedbycairsSystem(bool includeTableName = false)
		{
			string fName = "Config_File_Generated_by_cairs_System";
			if (includeTableName) { fName = "CALTETIXStationActiveConfigFile." + fName; }
			return fName;
		}
		public string FnConfigFileDateApplied(bool includeTableName = false)
		{
			string fName = "Config_File_Date_Applied";
			if (includeTableName) { fName = "CALTETIXStationActiveConfigFile." + fName; }
			return fName;
		}
		public string FnConfigFileRelativePath(bool includeTableName = false)
		{
			string fName = "Config_File_Relative_Path";
			if (includeTableName) { fName = "CALTETIXStationActiveConfigFile." + fName; }
			return fName;
		}
		public string FnConfigFileText(bool includeTableName = false)
		{
			string fName = "Config_File_Text";
			if (includeTableName) { fName = "CALTETIXStationActiveConfigFile." + fName; }
			return fName;
		}
	}
       

	/// <summary>
	/// ExplicitColumns limits NPoco's mapping to the seven properties tagged NPoco.Column. GUID
	/// alone is the key.
	/// </summary>
	[System.Serializable]
	[TableOrView("CALTETIXStationActiveConfigFile")]
    [NPoco.TableName("CALTETIXStationActiveConfigFile")]
	[NPoco.PrimaryKey("GUID")]
	[NPoco.ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		[PrimaryKey]
		[Column("GUID")]
		[NPoco.Column("GUID")]
		public System.Guid GUID {get;set;}
		/// <summary>
		/// These Guid properties are not nullable, so a DTOBasic built without setting them holds
		/// Guid.Empty rather than null. Two such unset values compare equal in IsMatch.
		/// </summary>
		[Column("CALTETIXStationGUID")]
		[NPoco.Column("CALTETIXStationGUID")]
		public System.Guid CALTETIXStationGUID {get;set;}
		[Column("CALTETIXConfigFileGUID")]
		[NPoco.Column("CALTETIXConfigFileGUID")]
		public System.Guid CALTETIXConfigFileGUID {get;set;}
		[Column("Config_File_Generated_by_cairs_System")]
		[NPoco.Column("Config_File_Generated_by_cairs_System")]
		public bool ConfigFileGeneratedbycairsSystem {get;set;}
		[Column("Config_File_Date_Applied")]
		[NPoco.Column("Config_File_Date_Applied")]
		public System.DateTime ConfigFileDateApplied {get;set;}
		[Column("Config_File_Relative_Path")]
		[NPoco.Column("Config_File_Relative_Path")]
		public string ConfigFileRelativePath {get;set;}
		/// <summary>
		/// Copy does not duplicate this string; the copy and the original share the same string
		/// instance.
		/// </summary>
		[Column("Config_File_Text")]
		[NPoco.Column("Config_File_Text")]
		public string ConfigFileText {get;set;}

		/// <summary>
		/// Shallow copy made with MemberwiseClone. All properties are value types or strings, and
		/// strings cannot be changed in place, so editing the copy leaves the original as it was.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic) this.MemberwiseClone();
		}
	}

	public class Compare
	{
		/// <summary>
		/// Returns false at the first differing field. For example, two rows that agree everywhere
		/// except ConfigFileRelativePath, say "a/b.cfg" against "a/B.cfg", fail at that check
		/// because string comparison is case-sensitive. A null argument throws
		/// NullReferenceException.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{

			if (first.GUID != second.GUID) return false;
			if (first.CALTETIXStationGUID != second.CALTETIXStationGUID) return false;
			if (first.CALTETIXConfigFileGUID != second.CALTETIXConfigFileGUID) return false;
			if (first.ConfigFileGeneratedbycairsSystem != second.ConfigFileGeneratedbycairsSystem) return false;
			// DateTime equality compares ticks only and ignores Kind. A UTC value and a local
			// value with the same ticks therefore match.
			if (first.ConfigFileDateApplied != second.ConfigFileDateApplied) return false;
			if (first.ConfigFileRelativePath != second.ConfigFileRelativePath) return false;
			if (first.ConfigFileText != second.ConfigFileText) return false;
			return true;
		}
	}

	public class Query : CommonTableQuery<DTOBasic>
	{
		/// <summary>
		/// Each call builds a new helper typed on this table's DTOBasic and SchemaName, and nothing
		/// is cached in this class.
		/// </summary>
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
