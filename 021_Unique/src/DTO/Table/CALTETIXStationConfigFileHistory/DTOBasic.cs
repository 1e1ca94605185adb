/*
 * Maps rows of the CALTETIXStationConfigFileHistory table, where each row ties a station GUID and
 * a config-file GUID to generation and application times, a status byte, a detail string, a
 * relative path and the file text. SchemaDef supplies every table and column name, which is shared
 * by the two mapping attributes on each DTOBasic property and by SchemaName's name builders. Copy
 * duplicates a row, Compare.IsMatch tests two rows field by field, and Query.GetHelper returns an
 * InstanceTableQuery typed on DTOBasic and SchemaName.
 */
namespace Unique.DTO.Table.CALTETIXStationConfigFileHistory
{
	using System;

    using Unique.Utilities;
    using static Unique.Utilities.Extensions;

    using Unique.Utilities.DTO;
    using Unique.Utilities.DTO.Reflection;

    using Unique.Lib.NPoco;

    using Unique.CoreBase.DTO;

	#region SchemaDef

	/// <summary>
	/// The nine column names are exact database spellings. Because they are const, their values are
	/// compiled into referencing code.
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = "CALTETIXStationConfigFileHistory";
		public const string FdGUID = "GUID";
		public const string FdCALTETIXStationGUID = "CALTETIXStationGUID";
		public const string FdCALTETIXConfigFileGUID = "CALTETIXConfigFileGUID";
		public const string FdConfigFileDateGenerated = "Config_File_Date_Generated";
		public const string FdConfigFileUpdateStatus = "Config_File_Update_Status";
		public const string FdConfigFileStatusDetail = "Config_File_Status_Detail";
		public const string FdConfigFileDateApplied = "Config_File_Date_Applied";
		public const string FdConfigFileRelativePath = "Config_File_Relative_Path";
		public const string FdConfigFileText = "Config_File_Text";
	}
	#endregion // SchemaDef

	#region SchemaName

	/// <summary>
	/// Each method returns the bare column name, or with includeTableName the table name and a dot
	/// in front. For example, FnCALTETIXStationGUID(true) gives
	/// "CALTETIXStationConfigFileHistory.CALTETIXStationGUID". No quoting or brackets are added.
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// Takes no flag and always returns the bare table name.
		/// </summary>
		public string TableOrViewName () { return SchemaDef.TableOrViewName; }

		public string FnGUID (bool includeTableName = false) { return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdGUID : SchemaDef.FdGUID; }

		public string FnCALTETIXStationGUID (bool includeTableName = false) { return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdCALTETIXStationGUID : SchemaDef.FdCALTETIXStationGUID; }

		public string FnCALTETIXConfigFileGUID (bool includeTableName = false) { return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdCALTETIXConfigFileGUID : SchemaDef.FdCALTETIXConfigFileGUID; }

		public string FnConfigFileDateGenerated (bool includeTableName = false) { return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdConfigFileDateGenerated : SchemaDef.FdConfigFileDateGenerated; }

		public string FnConfigFileUpdateStatus (bool includeTableName = false) { return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdConfigFileUpdateStatus : SchemaDef.FdConfigFileUpdateStatus; }

		public string FnConfigFileStatusDetail (bool includeTableName = false) { return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdConfigFileStatusDetail : SchemaDef.FdConfigFileStatusDetail; }

		public string FnConfigFileDateApplied (bool includeTableName = false) { return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdConfigFileDateApplied : SchemaDef.FdConfigFileDateApplied; }

		public string FnConfigFileRelativePath (bool includeTableName = false) { return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdConfigFileRelativePath : SchemaDef.FdConfigFileRelativePath; }

		public string FnConfigFileText (bool includeTableName = false) { return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdConfigFileText : SchemaDef.FdConfigFileText; }
	}
	#endregion // SchemaName

	#region DTOBasic

	/// <summary>
	/// The class-level NPoco PrimaryKey and the reflection PrimaryKey on GUID both name FdGUID.
	/// With ExplicitColumns, only properties that carry an NPoco Column attribute are mapped.
	/// </summary>
	[
	Serializable,
	Unique.Utilities.DTO.Reflection.TableOrView(SchemaDef.TableOrViewName),
	Unique.Lib.NPoco.TableName(SchemaDef.TableOrViewName),
	Unique.Lib.NPoco.PrimaryKey(SchemaDef.FdGUID),
	Unique.Lib.NPoco.ExplicitColumns
	]
	public class DTOBasic : IDTOBase, GUIDField
	{
		[Unique.Utilities.DTO.Reflection.PrimaryKey, Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID), Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
		public System.Guid GUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCALTETIXStationGUID), Unique.Lib.NPoco.Column(SchemaDef.FdCALTETIXStationGUID)]
		public System.Guid CALTETIXStationGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCALTETIXConfigFileGUID), Unique.Lib.NPoco.Column(SchemaDef.FdCALTETIXConfigFileGUID)]
		public System.Guid CALTETIXConfigFileGUID { get; set; }

		/// <summary>
		/// ConfigFileDateGenerated is non-nullable, so a new instance holds DateTime.MinValue until
		/// it is set. ConfigFileDateApplied below is nullable, so an applied time can be absent.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdConfigFileDateGenerated), Unique.Lib.NPoco.Column(SchemaDef.FdConfigFileDateGenerated)]
		public System.DateTime ConfigFileDateGenerated { get; set; }

		/// <summary>
		/// A byte with no range check: any value from 0 to 255 is accepted, and IsMatch compares it
		/// numerically.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdConfigFileUpdateStatus), Unique.Lib.NPoco.Column(SchemaDef.FdConfigFileUpdateStatus)]
		public byte ConfigFileUpdateStatus { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdConfigFileStatusDetail), Unique.Lib.NPoco.Column(SchemaDef.FdConfigFileStatusDetail)]
		public string ConfigFileStatusDetail { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdConfigFileDateApplied), Unique.Lib.NPoco.Column(SchemaDef.FdConfigFileDateApplied)]
		public System.DateTime? ConfigFileDateApplied { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdConfigFileRelativePath), Unique.Lib.NPoco.Column(SchemaDef.FdConfigFileRelativePath)]
		public string ConfigFileRelativePath { get; set; }

		/// <summary>
		/// The whole file text lives in this one string property. IsMatch compares it in full with
		/// ordinal string equality, so a single changed character makes two rows differ.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdConfigFileText), Unique.Lib.NPoco.Column(SchemaDef.FdConfigFileText)]
		public string ConfigFileText { get; set; }

        /// <summary>
        /// A shallow MemberwiseClone. All properties are value types, nullable value types or
        /// immutable strings, so the copy can be edited without affecting the original.
        /// </summary>
        public DTOBasic Copy ()
		{
			return (DTOBasic) this.MemberwiseClone();
        }
}
	#endregion // DTOBasic

	public class Compare
	{
		#region IsMatch

		/// <summary>
		/// Neither argument may be null. DateTime == compares only ticks and ignores Kind, so a UTC
		/// and a local value with the same ticks count as equal. Two null ConfigFileDateApplied
		/// values match, while null against a time does not. The first differing field returns
		/// false, and fields not listed here are never compared.
		/// </summary>
		public static bool IsMatch (DTOBasic first, DTOBasic second) { 
			if (first.GUID != second.GUID) return false;
			if (first.CALTETIXStationGUID != second.CALTETIXStationGUID) return false;
			if (first.CALTETIXConfigFileGUID != second.CALTETIXConfigFileGUID) return false;
			if (first.ConfigFileDateGenerated != second.ConfigFileDateGenerated) return false;
			if (first.ConfigFileUpdateStatus != second.ConfigFileUpdateStatus) return false;
			if (first.ConfigFileStatusDetail != second.ConfigFileStatusDetail) return false;
			if (first.ConfigFileDateApplied != second.ConfigFileDateApplied) return false;
			if (first.ConfigFileRelativePath != second.ConfigFileRelativePath) return false;
			if (first.ConfigFileText != second.ConfigFileText) return false;
			return true;
		}
		#endregion // IsMatch
	}

    /// <summary>
    /// Adds only GetHelper to the behavior inherited from CommonTableQuery&lt;DTOBasic&gt;.
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
    	#region GetHelper

    	public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper ()
        {
            // Builds a fresh helper on each call, typed on this namespace's DTOBasic and
            // SchemaName, with nothing cached between calls.
            return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
		}        

        #endregion // GetHelper
    }
}
