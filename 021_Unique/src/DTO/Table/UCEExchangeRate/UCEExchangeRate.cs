using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.UCEExchangeRate
{
	/// <summary>
	/// These constants must stay equal to the Column attribute names on DTOBasic and to the strings
	/// in SchemaName.
	/// </summary>
	public class SchemaDef
	{
		/// <summary>
		/// Table or view name
		/// </summary>
		public const string TableOrViewName = "UCE_ExchangeRate";

		///<summary>
		///This represent the database field name.
		///</summary>
		public const string FdGUID = "GUID";
		///<summary>
		///This represent the database field name.
		///</summary>
		public const string FdCallPricingGroupGUID = "CallPricingGroupGUID";
		///<summary>
		///This represent the database field name.
		///</summary>
		public const string FdConversionDate = "Conversion_Date";
		///<summary>
		///This represent the database field name.
		///</summary>
		public const string FdConversionRate = "Conversion_Rate";
	}

	public class SchemaName
	{
		///<summary>
		///This represent the database table or view name.
		///</summary>
		public string TableOrViewName()
		{
			return "UCE_ExchangeRate";
		}

		///<summary>
		///This represent the database field name.
		///</summary>
		public string FnGUID(bool includeTableName = false)
		{
			String fieldName = "GUID";

			if (includeTableName)
			{
				fieldName = "UCE_ExchangeRate." + fieldName;
			}

			return fieldName;
		}

		///<summary>
		///This represent the database field name.
		///</summary>
		public string FnCallPricingGroupGUID(bool includeTableName = false)
		{
			String fieldName = "CallPricingGroupGUID";

			if (includeTableName)
			{
				fieldName = "UCE_ExchangeRate." + fieldName;
			}

			return fieldName;
		}

		///<summary>
		///This represent the database field name.
		///</summary>
		public string FnConversionDate(bool includeTableName = false)
		{
			String fieldName = "Conversion_Date";

			if (includeTableName)
			{
				fieldName = "UCE_ExchangeRate." + fieldName;
			}

			return fieldName;
		}

		///<summary>
		///This represent the database field name.
		///</summary>
		public string FnConversionRate(bool includeTableName = false)
		{
			String fieldName = "Conversion_Rate";

			if (includeTableName)
			{
				fieldName = "UCE_ExchangeRate." + fieldName;
			}

			return fieldName;
		}
	}

	[Serializable]
	[TableOrView("UCE_ExchangeRate")]
	[TableName("UCE_ExchangeRate")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[ExplicitColumns()]
	public class DTOBasic : IDTOBase, GUIDField
	{
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public System.Guid GUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("CallPricingGroupGUID")]
		[Unique.Lib.NPoco.Column("CallPricingGroupGUID")]
		public System.Guid CallPricingGroupGUID { get; set; }
		/// <summary>
		/// This date is nullable. IsMatch treats two null dates as equal, and a null date as
		/// different from any actual date.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Conversion_Date")]
		[Unique.Lib.NPoco.Column("Conversion_Date")]
		public System.DateTime? ConversionDate { get; set; }
		/// <summary>
		/// The rate is compared exactly in IsMatch. A rate reached through different arithmetic may
		/// differ in the last bits and fail to match, and NaN never matches.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Conversion_Rate")]
		[Unique.Lib.NPoco.Column("Conversion_Rate")]
		public double ConversionRate { get; set; }

		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}

	public class Compare
	{
		/// <summary>
		/// This throws on a null argument. DateTime equality compares ticks only, so the same clock
		/// time with a different DateTimeKind still matches.
		/// </summary>
		public static Boolean IsMatch(DTOBasic first, DTOBasic second)
		{
			if (first.GUID != second.GUID) return false;
			if (first.CallPricingGroupGUID != second.CallPricingGroupGUID) return false;
			if (first.ConversionDate != second.ConversionDate) return false;
			if (first.ConversionRate != second.ConversionRate) return false;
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
