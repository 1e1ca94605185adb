/*
 * Maps MetadataStatistics rows onto DTOBasic for NPoco. Each row has a GUID key, metadata and
 * schema key strings, the last run date and user, a run count, and separate Year and Month
 * columns. SchemaDef holds the names as constants, and SchemaName returns them bare or prefixed
 * with "MetadataStatistics.". The attribute literals on DTOBasic repeat the same names, so the
 * three places must change together. Compare checks every mapped column, and Query.GetHelper hands
 * out a helper typed on DTOBasic and SchemaName.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using NPoco = Unique.Lib.NPoco;
using Unique.Utilities;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.MetadataStatistics
{

	/// <summary>
	/// The constants are compile-time values, so they can be used inside attribute arguments, where
	/// SchemaName's methods cannot.
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = "MetadataStatistics";
		public const string FdGUID = "GUID";
		public const string FdMetadataKey = "MetadataKey";
		public const string FdSchemaKey = "SchemaKey";
		public const string FdLastRunDate = "LastRunDate";
		public const string FdLastRunByUser = "LastRunByUser";
		public const string FdTotalTimesRunThisMonth = "TotalTimesRunThisMonth";
		public const string FdYear = "Year";
		public const string FdMonth = "Month";
	}

	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "MetadataStatistics";
		}
		public string FnGUID(bool includeTableName = false)
		{
			string fName = "GUID";
			if (includeTableName) { fName = "MetadataStatistics." + fName; }
			return fName;
		}
		public string FnMetadataKey(bool includeTableName = false)
		{
			string fName = "MetadataKey";
			if (includeTableName) { fName = "MetadataStatistics." + fName; }
			return fName;
		}
		public string FnSchemaKey(bool includeTableName = false)
		{
			string fName = "SchemaKey";
			if (includeTableName) { fName = "MetadataStatistics." + fName; }
			return fName;
		}
		public string FnLastRunDate(bool includeTableName = false)
		{
			string fName = "LastRunDate";
			if (includeTableName) { fName = "MetadataStatistics." + fName; }
			return fName;
		}
		public string FnLastRunByUser(bool includeTableName = false)
		{
			string fName = "LastRunByUser";
			if (includeTableName) { fName = "MetadataStatistics." + fName; }
			return fName;
		}
		public string FnTotalTimesRunThisMonth(bool includeTableName = false)
		{
			string fName = "TotalTimesRunThisMonth";
			if (includeTableName) { fName = "MetadataStatistics." + fName; }
			return fName;
		}
		public string FnYear(bool includeTableName = false)
		{
			string fName = "Year";
			if (includeTableName) { fName = "MetadataStatistics." + fName; }
			return fName;
		}
		public string FnMonth(bool includeTableName = false)
		{
			string fName = "Month";
			if (includeTableName) { fName = "MetadataStatistics." + fName; }
			return fName;
		}
	}

	/// <summary>
	/// The key is GUID alone. MetadataKey, Year and Month are ordinary columns in this mapping.
	/// </summary>
	[System.Serializable]
	[TableOrView("MetadataStatistics")]
    [NPoco.TableName("MetadataStatistics")]
	[NPoco.PrimaryKey("GUID")]
	[NPoco.ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		[PrimaryKey]
		[Column("GUID")]
		[NPoco.Column("GUID")]
		public System.Guid GUID {get;set;}
		[Column("MetadataKey")]
		[NPoco.Column("MetadataKey")]
		public string MetadataKey {get;set;}
		[Column("SchemaKey")]
		[NPoco.Column("SchemaKey")]
		public string SchemaKey {get;set;}
		/// <summary>
		/// This DateTime is not nullable, so a DTOBasic created without setting it holds
		/// DateTime.MinValue.
		/// </summary>
		[Column("LastRunDate")]
		[NPoco.Column("LastRunDate")]
		public System.DateTime LastRunDate {get;set;}
		[Column("LastRunByUser")]
		[NPoco.Column("LastRunByUser")]
		public string LastRunByUser {get;set;}
		/// <summary>
		/// This is an int, so the count tops out at 2,147,483,647.
		/// </summary>
		[Column("TotalTimesRunThisMonth")]
		[NPoco.Column("TotalTimesRunThisMonth")]
		public int TotalTimesRunThisMonth {get;set;}
		/// <summary>
		/// Year is a short, covering -32768 to 32767. Month is a byte, covering 0 to 255. The
		/// properties accept any value in those ranges.
		/// </summary>
		[Column("Year")]
		[NPoco.Column("Year")]
		public short Year {get;set;}
		[Column("Month")]
		[NPoco.Column("Month")]
		public byte Month {get;set;}

		/// <summary>
		/// Shallow copy with MemberwiseClone. Every property is a value type or a string, so edits
		/// to the copy do not affect the original.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic) this.MemberwiseClone();
		}
	}

	public class Compare
	{
		/// <summary>
		/// Every mapped column takes part in the comparison, and the method returns false at the
		/// first mismatch. LastRunDate compares by ticks and ignores Kind. For example, rows equal
		/// except for TotalTimesRunThisMonth 4 against 5 return false at that check.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{

			if (first.GUID != second.GUID) return false;
			if (first.MetadataKey != second.MetadataKey) return false;
			if (first.SchemaKey != second.SchemaKey) return false;
			if (first.LastRunDate != second.LastRunDate) return false;
			if (first.LastRunByUser != second.LastRunByUser) return false;
			if (first.TotalTimesRunThisMonth != second.TotalTimesRunThisMonth) return false;
			if (first.Year != second.Year) return false;
			if (first.Month != second.Month) return false;
			return true;
		}
	}

	public class Query : CommonTableQuery<DTOBasic>
	{
		/// <summary>
		/// Each call creates a separate helper instance, and the class caches nothing.
		/// </summary>
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
