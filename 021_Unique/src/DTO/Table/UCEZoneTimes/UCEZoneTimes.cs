/*
 * Maps the UCE_ZoneTimes table. Each row has its own Guid key, two further Guid columns, a start
 * and end DateTime and a flag for each day of the week. SchemaDef and SchemaName give the same
 * column names, as constants and as methods. DTOBasic carries a row under both NPoco and
 * reflection Column attributes, Compare tests two rows across all twelve properties, and Query
 * returns a helper typed by DTOBasic and SchemaName. Adding or renaming a column touches the
 * constant, the method, both attributes and IsMatch.
 */
namespace Unique.DTO.Table.UCEZoneTimes{
	public class SchemaDef
	{
		public const string TableOrViewName = "UCE_ZoneTimes";
		public const string FdGUID = "GUID";
		public const string FdZoneGroupsGUID = "ZoneGroupsGUID";
		public const string FdRateTypesGUID = "RateTypesGUID";
		/// <summary>
		/// Start_Time and End_Time map to DateTime properties on DTOBasic, not strings.
		/// </summary>
		public const string FdStartTime = "Start_Time";
		public const string FdEndTime = "End_Time";
		public const string FdMonday = "Monday";
		public const string FdTuesday = "Tuesday";
		public const string FdWednesday = "Wednesday";
		public const string FdThursday = "Thursday";
		public const string FdFriday = "Friday";
		public const string FdSaturday = "Saturday";
		public const string FdSunday = "Sunday";
	}

	public class SchemaName
	{
		public string TableOrViewName(){
			return "UCE_ZoneTimes";
		}


		public string FnGUID(bool includeTableName = false){
			string ret = "GUID";
			if (includeTableName) {
				ret = "UCE_ZoneTimes." + ret;
			}
			return ret;
		}

		/// <summary>
		/// FnZoneGroupsGUID(true) returns "UCE_ZoneTimes.ZoneGroupsGUID" and FnZoneGroupsGUID()
		/// returns "ZoneGroupsGUID"; all Fn methods in this class use the same prefix rule.
		/// </summary>
		public string FnZoneGroupsGUID(bool includeTableName = false){
			string ret = "ZoneGroupsGUID";
			if (includeTableName) {
				ret = "UCE_ZoneTimes." + ret;
			}
			return ret;
		}

		public string FnRateTypesGUID(bool includeTableName = false){
			string ret = "RateTypesGUID";
			if (includeTableName) {
				ret = "UCE_ZoneTimes." + ret;
			}
			return ret;
		}

		public string FnStartTime(bool includeTableName = false){
			string ret = "Start_Time";
			if (includeTableName) {
				ret = "UCE_ZoneTimes." + ret;
			}
			return ret;
		}

		public string FnEndTime(bool includeTableName = false){
			string ret = "End_Time";
			if (includeTableName) {
				ret = "UCE_ZoneTimes." + ret;
			}
			return ret;
		}

		public string FnMonday(bool includeTableName = false){
			string ret = "Monday";
			if (includeTableName) {
				ret = "UCE_ZoneTimes." + ret;
			}
			return ret;
		}

		public string FnTuesday(bool includeTableName = false){
			string ret = "Tuesday";
			if (includeTableName) {
				ret = "UCE_ZoneTimes." + ret;
			}
			return ret;
		}

		public string FnWednesday(bool includeTableName = false){
			string ret = "Wednesday";
			if (includeTableName) {
				ret = "UCE_ZoneTimes." + ret;
			}
			return ret;
		}

		public string FnThursday(bool includeTableName = false){
			string ret = "Thursday";
			if (includeTableName) {
				ret = "UCE_ZoneTimes." + ret;
			}
			return ret;
		}

		public string FnFriday(bool includeTableName = false){
			string ret = "Friday";
			if (includeTableName) {
				ret = "UCE_ZoneTimes." + ret;
			}
			return ret;
		}

		public string FnSaturday(bool includeTableName = false){
			string ret = "Saturday";
			if (includeTableName) {
				ret = "UCE_ZoneTimes." + ret;
			}
			return ret;
		}

		public string FnSunday(bool includeTableName = false){
			string ret = "Sunday";
			if (includeTableName) {
				ret = "UCE_ZoneTimes." + ret;
			}
			return ret;
		}

	}
}
namespace Unique.DTO.Table.UCEZoneTimes{
	using Unique.CoreBase.DTO;
	using Unique.CoreBase.Root.DAOCore.DAODataCommand;
	using Unique.Lib.NPoco;
	using Unique.Utilities.DTO.Reflection;
	using System;
	using Root = Unique.CoreBase.Root;
	/// <summary>
	/// ExplicitColumns limits NPoco to properties marked with its Column attribute, so each
	/// property needs that attribute as well as the reflection one to be mapped by both.
	/// </summary>
	[Serializable]
	[TableOrView("UCE_ZoneTimes")]
	[TableName("UCE_ZoneTimes")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		/// <summary>
		/// GUID is the key for both mappers: NPoco takes it from the class-level PrimaryKey("GUID")
		/// and the reflection utility from this property attribute.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("ZoneGroupsGUID")]
		[Unique.Lib.NPoco.Column("ZoneGroupsGUID")]
		public Guid ZoneGroupsGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("RateTypesGUID")]
		[Unique.Lib.NPoco.Column("RateTypesGUID")]
		public Guid RateTypesGUID { get; set; }

		/// <summary>
		/// StartTime and EndTime are non-nullable DateTime values, so a DTOBasic that is never
		/// assigned holds default(DateTime) in both.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Start_Time")]
		[Unique.Lib.NPoco.Column("Start_Time")]
		public DateTime StartTime { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("End_Time")]
		[Unique.Lib.NPoco.Column("End_Time")]
		public DateTime EndTime { get; set; }

		/// <summary>
		/// The seven day flags are non-nullable bool properties, so an unset flag reads as false.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Monday")]
		[Unique.Lib.NPoco.Column("Monday")]
		public bool Monday { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Tuesday")]
		[Unique.Lib.NPoco.Column("Tuesday")]
		public bool Tuesday { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Wednesday")]
		[Unique.Lib.NPoco.Column("Wednesday")]
		public bool Wednesday { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Thursday")]
		[Unique.Lib.NPoco.Column("Thursday")]
		public bool Thursday { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Friday")]
		[Unique.Lib.NPoco.Column("Friday")]
		public bool Friday { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Saturday")]
		[Unique.Lib.NPoco.Column("Saturday")]
		public bool Saturday { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Sunday")]
		[Unique.Lib.NPoco.Column("Sunday")]
		public bool Sunday { get; set; }

		/// <summary>
		/// All twelve properties are value types, so the shallow MemberwiseClone copy is fully
		/// separate from the original.
		/// </summary>
		public DTOBasic Copy(){
			return (DTOBasic) this.MemberwiseClone();
		}
	}
}
namespace Unique.DTO.Table.UCEZoneTimes{
	using DTO;

	public class Compare{

		/// <summary>
		/// Checks all twelve properties in declaration order and stops at the first mismatch.
		/// DateTime != compares Ticks only and ignores Kind, so a Utc and a Local value with equal
		/// ticks match. A null argument throws NullReferenceException.
		/// </summary>
		public static bool IsMatch(DTOBasic first,DTOBasic second){
				if(first.GUID != second.GUID) return false;
				if(first.ZoneGroupsGUID != second.ZoneGroupsGUID) return false;
				if(first.RateTypesGUID != second.RateTypesGUID) return false;
				if(first.StartTime != second.StartTime) return false;
				if(first.EndTime != second.EndTime) return false;
				if(first.Monday != second.Monday) return false;
				if(first.Tuesday != second.Tuesday) return false;
				if(first.Wednesday != second.Wednesday) return false;
				if(first.Thursday != second.Thursday) return false;
				if(first.Friday != second.Friday) return false;
				if(first.Saturday != second.Saturday) return false;
				if(first.Sunday != second.Sunday) return false;
			return true;
		}
	}
}
namespace Unique.DTO.Table.UCEZoneTimes{
	using Unique.CoreBase.DTO;
	using Unique.CoreBase.Root.DAOCore.DAODataCommand;
	using Unique.Lib.NPoco;
	using Unique.Utilities.DTO.Reflection;
	using System;
	using Root = Unique.CoreBase.Root;
	public class Query : CommonTableQuery<DTOBasic>
	{
		/// <summary>
		/// Each call creates a new InstanceTableQuery, so nothing is shared between helpers from
		/// separate calls.
		/// </summary>
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper(){
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
