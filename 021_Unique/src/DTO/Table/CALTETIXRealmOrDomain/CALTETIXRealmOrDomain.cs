/*
 * Maps the CALTETIXRealmOrDomain table, which has a GUID key and one string column, onto DTOBasic
 * for NPoco and for the project's own reflection attributes. SchemaDef holds the table and column
 * names as compile-time constants. SchemaName returns the same names from instance methods, either
 * bare or prefixed with the table name. Compare checks two loaded rows field by field, and
 * Query.GetHelper pairs DTOBasic with SchemaName in a query helper.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Enum = System.Enum;
using NPoco = Unique.Lib.NPoco;
using Unique.Utilities;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Utilities= Unique.Utilities;

namespace Unique.DTO.Table.CALTETIXRealmOrDomain
{

	public class SchemaDef
	{
		public const string TableOrViewName = "CALTETIXRealmOrDomain";
		public const string FdGUID = "GUID";
		public const string FdCALTETIXRealmorDomain = "CALTETIX_Realm_or_Domain";
	}

	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "CALTETIXRealmOrDomain";
		}
		public string FnGUID(bool includeTableName = false)
		{
			string fName = "GUID";
			if (includeTableName) { fName = "CALTETIXRealmOrDomain." + fName; }
			return fName;
		}
		/// <summary>
		/// Returns the database column name with its underscores, not the property name. For
		/// example, FnCALTETIXRealmorDomain(true) gives
		/// "CALTETIXRealmOrDomain.CALTETIX_Realm_or_Domain".
		/// </summary>
		public string FnCALTETIXRealmorDomain(bool includeTableName = false)
		{
			string fName = "CALTETIX_Realm_or_Domain";
			if (includeTableName) { fName = "CALTETIXRealmOrDomain." + fName; }
			return fName;
		}
	}

	/// <summary>
	/// Only GUID and CALTETIXRealmorDomain are mapped, because ExplicitColumns ignores any property
	/// without NPoco.Column.
	/// </summary>
	[System.Serializable]
	[TableOrView("CALTETIXRealmOrDomain")]
    [NPoco.TableName("CALTETIXRealmOrDomain")]
	[NPoco.PrimaryKey("GUID")]
	[NPoco.ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		[PrimaryKey]
		[Column("GUID")]
		[NPoco.Column("GUID")]
		public System.Guid GUID {get;set;}
		[Column("CALTETIX_Realm_or_Domain")]
		[NPoco.Column("CALTETIX_Realm_or_Domain")]
		public string CALTETIXRealmorDomain {get;set;}

		public DTOBasic Copy()
		{
			return (DTOBasic) this.MemberwiseClone();
		}
	}

	public class Compare
	{
		/// <summary>
		/// A null argument throws NullReferenceException. The string test is ordinal and
		/// case-sensitive, and two null strings count as equal.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{

			if (first.GUID != second.GUID) return false;
			if (first.CALTETIXRealmorDomain != second.CALTETIXRealmorDomain) return false;
			return true;
		}
	}

	public class Query : CommonTableQuery<DTOBasic>
	{
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
