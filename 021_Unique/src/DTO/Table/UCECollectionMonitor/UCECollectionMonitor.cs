/*
 * Maps the UCECollectionMonitor table to code. SchemaDef and SchemaName give the same column
 * names, as constants and as methods. DTOBasic holds one row and is mapped twice, once by NPoco
 * and once by the reflection utility. Compare checks two rows field by field, and Query supplies a
 * helper typed by DTOBasic and SchemaName. Renaming a column means changing the constant, the
 * method and both Column attributes on the property.
 */
namespace Unique.DTO.Table.UCECollectionMonitor{
	public class SchemaDef
	{
		public const string TableOrViewName = "UCECollectionMonitor";
		public const string FdGUID = "GUID";
		public const string FdSwitchGUID = "SwitchGUID";
		public const string FdStartTime = "Start_Time";
		public const string FdEndTime = "End_Time";
		public const string FdMinutesFrequency = "Minutes_Frequency";
	}

	public class SchemaName
	{
		public string TableOrViewName(){
			return "UCECollectionMonitor";
		}


		/// <summary>
		/// With includeTableName true the bare name is qualified by the table, so FnGUID(true)
		/// gives "UCECollectionMonitor.GUID" while the default FnGUID() gives "GUID"; every Fn
		/// method below follows the same pattern.
		/// </summary>
		public string FnGUID(bool includeTableName = false){
			string ret = "GUID";
			if (includeTableName) {
				ret = "UCECollectionMonitor." + ret;
			}
			return ret;
		}

		public string FnSwitchGUID(bool includeTableName = false){
			string ret = "SwitchGUID";
			if (includeTableName) {
				ret = "UCECollectionMonitor." + ret;
			}
			return ret;
		}

		public string FnStartTime(bool includeTableName = false){
			string ret = "Start_Time";
			if (includeTableName) {
				ret = "UCECollectionMonitor." + ret;
			}
			return ret;
		}

		public string FnEndTime(bool includeTableName = false){
			string ret = "End_Time";
			if (includeTableName) {
				ret = "UCECollectionMonitor." + ret;
			}
			return ret;
		}

		public string FnMinutesFrequency(bool includeTableName = false){
			string ret = "Minutes_Frequency";
			if (includeTableName) {
				ret = "UCECollectionMonitor." + ret;
			}
			return ret;
		}

	}
}
namespace Unique.DTO.Table.UCECollectionMonitor{
	using Unique.CoreBase.DTO;
	using Unique.CoreBase.Root.DAOCore.DAODataCommand;
	using Unique.Lib.NPoco;
	using Unique.Utilities.DTO.Reflection;
	using System;
	using Root = Unique.CoreBase.Root;
	/// <summary>
	/// ExplicitColumns makes NPoco map only properties that carry its Column attribute, so a
	/// property added without one is neither read nor written by NPoco.
	/// </summary>
	[Serializable]
	[TableOrView("UCECollectionMonitor")]
	[TableName("UCECollectionMonitor")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
		[Unique.Lib.NPoco.Column("SwitchGUID")]
		public Guid SwitchGUID { get; set; }

		/// <summary>
		/// Start and end times are held as strings, so IsMatch compares them as text: "08:00" and
		/// "8:00" count as different.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Start_Time")]
		[Unique.Lib.NPoco.Column("Start_Time")]
		public string StartTime { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("End_Time")]
		[Unique.Lib.NPoco.Column("End_Time")]
		public string EndTime { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Minutes_Frequency")]
		[Unique.Lib.NPoco.Column("Minutes_Frequency")]
		public short? MinutesFrequency { get; set; }

		/// <summary>
		/// MemberwiseClone makes a shallow copy, and every property here is a value type or a
		/// string, so setting a property on the copy leaves the original unchanged.
		/// </summary>
		public DTOBasic Copy(){
			return (DTOBasic) this.MemberwiseClone();
		}
	}
}
namespace Unique.DTO.Table.UCECollectionMonitor{
	using DTO;

	public class Compare{

		/// <summary>
		/// Returns false at the first property that differs and true only when all five agree. A
		/// null argument throws NullReferenceException on the GUID read. Two null MinutesFrequency
		/// values count as equal.
		/// </summary>
		public static bool IsMatch(DTOBasic first,DTOBasic second){
				if(first.GUID != second.GUID) return false;
				if(first.SwitchGUID != second.SwitchGUID) return false;
				if(first.StartTime != second.StartTime) return false;
				if(first.EndTime != second.EndTime) return false;
				if(first.MinutesFrequency != second.MinutesFrequency) return false;
			return true;
		}
	}
}
namespace Unique.DTO.Table.UCECollectionMonitor{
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
