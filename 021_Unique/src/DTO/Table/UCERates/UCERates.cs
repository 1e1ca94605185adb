using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.UCERates
{
	/// <summary>
	/// These constants must stay equal to the Column attribute names on DTOBasic and to the strings
	/// in SchemaName. Renaming a column means changing all three places.
	/// </summary>
	public class SchemaDef
	{
		/// <summary>
		/// Table or view name
		/// </summary>
		public const string TableOrViewName = "UCE_Rates";

		///<summary>
		///This represent the database field name.
		///</summary>
		public const string FdGUID = "GUID";
		///<summary>
		///This represent the database field name.
		///</summary>
		public const string FdRateGroupsGUID = "RateGroupsGUID";
		///<summary>
		///This represent the database field name.
		///</summary>
		public const string FdRateTypesGUID = "RateTypesGUID";
		///<summary>
		///This represent the database field name.
		///</summary>
		public const string FdFirstPeriod = "First_Period";
		///<summary>
		///This represent the database field name.
		///</summary>
		public const string FdFirstCost = "First_Cost";
		///<summary>
		///This represent the database field name.
		///</summary>
		public const string FdOtherPeriod = "Other_Period";
		///<summary>
		///This represent the database field name.
		///</summary>
		public const string FdOtherCost = "Other_Cost";
	}

	public class SchemaName
	{
		///<summary>
		///This represent the database table or view name.
		///</summary>
		public string TableOrViewName()
		{
			return "UCE_Rates";
		}

		///<summary>
		///This represent the database field name.
		///</summary>
		public string FnGUID(bool includeTableName = false)
		{
			String fieldName = "GUID";

			if (includeTableName)
			{
				fieldName = "UCE_Rates." + fieldName;
			}

			return fieldName;
		}

		///<summary>
		///This represent the database field name.
		///</summary>
		public string FnRateGroupsGUID(bool includeTableName = false)
		{
			String fieldName = "RateGroupsGUID";

			if (includeTableName)
			{
				fieldName = "UCE_Rates." + fieldName;
			}

			return fieldName;
		}

		///<summary>
		///This represent the database field name.
		///</summary>
		public string FnRateTypesGUID(bool includeTableName = false)
		{
			String fieldName = "RateTypesGUID";

			if (includeTableName)
			{
				fieldName = "UCE_Rates." + fieldName;
			}

			return fieldName;
		}

		///<summary>
		///This represent the database field name.
		///</summary>
		public string FnFirstPeriod(bool includeTableName = false)
		{
			String fieldName = "First_Period";

			if (includeTableName)
			{
				fieldName = "UCE_Rates." + fieldName;
			}

			return fieldName;
		}

		///<summary>
		///This represent the database field name.
		///</summary>
		public string FnFirstCost(bool includeTableName = false)
		{
			String fieldName = "First_Cost";

			if (includeTableName)
			{
				fieldName = "UCE_Rates." + fieldName;
			}

			return fieldName;
		}

		///<summary>
		///This represent the database field name.
		///</summary>
		public string FnOtherPeriod(bool includeTableName = false)
		{
			String fieldName = "Other_Period";

			if (includeTableName)
			{
				fieldName = "UCE_Rates." + fieldName;
			}

			return fieldName;
		}

		///<summary>
		///This represent the database field name.
		///</summary>
		public string FnOtherCost(bool includeTableName = false)
		{
			String fieldName = "Other_Cost";

			if (includeTableName)
			{
				fieldName = "UCE_Rates." + fieldName;
			}

			return fieldName;
		}
	}

	[Serializable]
	[TableOrView("UCE_Rates")]
	[TableName("UCE_Rates")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[ExplicitColumns()]
	public class DTOBasic : IDTOBase, GUIDField
	{
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public System.Guid GUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("RateGroupsGUID")]
		[Unique.Lib.NPoco.Column("RateGroupsGUID")]
		public System.Guid RateGroupsGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("RateTypesGUID")]
		[Unique.Lib.NPoco.Column("RateTypesGUID")]
		public System.Guid RateTypesGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("First_Period")]
		[Unique.Lib.NPoco.Column("First_Period")]
		public int FirstPeriod { get; set; }
		/// <summary>
		/// A float keeps only about seven significant digits. A stored cost with more precision is
		/// rounded when read, and writing it back stores the rounded value.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("First_Cost")]
		[Unique.Lib.NPoco.Column("First_Cost")]
		public float FirstCost { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Other_Period")]
		[Unique.Lib.NPoco.Column("Other_Period")]
		public int OtherPeriod { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Other_Cost")]
		[Unique.Lib.NPoco.Column("Other_Cost")]
		public float OtherCost { get; set; }

		/// <summary>
		/// This is a shallow copy. All fields are value types, apart from none here, so the copy is
		/// fully independent.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}

	public class Compare
	{
		/// <summary>
		/// This throws on a null argument. Costs are compared exactly, so values that differ only
		/// by float rounding do not match. A NaN cost never matches, even when a record is compared
		/// with itself.
		/// </summary>
		public static Boolean IsMatch(DTOBasic first, DTOBasic second)
		{
			if (first.GUID != second.GUID) return false;
			if (first.RateGroupsGUID != second.RateGroupsGUID) return false;
			if (first.RateTypesGUID != second.RateTypesGUID) return false;
			if (first.FirstPeriod != second.FirstPeriod) return false;
			if (first.FirstCost != second.FirstCost) return false;
			if (first.OtherPeriod != second.OtherPeriod) return false;
			if (first.OtherCost != second.OtherCost) return false;
			return true;
		}
	}

	public class Query : CommonTableQuery<DTOBasic>
	{
		/// <summary>
		/// A new helper is built on every call, and nothing is cached.
		/// </summary>
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
