using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.UCEDigitsToAddDetails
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
		public const string TableOrViewName = "UCE_DigitsToAddDetails";

		///<summary>
		///This represent the database field name.
		///</summary>
		public const string FdGUID = "GUID";
		///<summary>
		///This represent the database field name.
		///</summary>
		public const string FdDigitsToAddGUID = "DigitsToAddGUID";
		///<summary>
		///This represent the database field name.
		///</summary>
		public const string FdStartingWith = "Starting_With";
		///<summary>
		///This represent the database field name.
		///</summary>
		public const string FdExtLength = "Ext_Length";
		///<summary>
		///This represent the database field name.
		///</summary>
		public const string FdNNXInfoToAdd = "NNX_Info_To_Add";
	}

	public class SchemaName
	{
		///<summary>
		///This represent the database table or view name.
		///</summary>
		public string TableOrViewName()
		{
			return "UCE_DigitsToAddDetails";
		}

		///<summary>
		///This represent the database field name.
		///</summary>
		public string FnGUID(bool includeTableName = false)
		{
			String fieldName = "GUID";

			if (includeTableName)
			{
				fieldName = "UCE_DigitsToAddDetails." + fieldName;
			}

			return fieldName;
		}

		///<summary>
		///This represent the database field name.
		///</summary>
		public string FnDigitsToAddGUID(bool includeTableName = false)
		{
			String fieldName = "DigitsToAddGUID";

			if (includeTableName)
			{
				fieldName = "UCE_DigitsToAddDetails." + fieldName;
			}

			return fieldName;
		}

		///<summary>
		///This represent the database field name.
		///</summary>
		public string FnStartingWith(bool includeTableName = false)
		{
			String fieldName = "Starting_With";

			if (includeTableName)
			{
				fieldName = "UCE_DigitsToAddDetails." + fieldName;
			}

			return fieldName;
		}

		///<summary>
		///This represent the database field name.
		///</summary>
		public string FnExtLength(bool includeTableName = false)
		{
			String fieldName = "Ext_Length";

			if (includeTableName)
			{
				fieldName = "UCE_DigitsToAddDetails." + fieldName;
			}

			return fieldName;
		}

		///<summary>
		///This represent the database field name.
		///</summary>
		public string FnNNXInfoToAdd(bool includeTableName = false)
		{
			String fieldName = "NNX_Info_To_Add";

			if (includeTableName)
			{
				fieldName = "UCE_DigitsToAddDetails." + fieldName;
			}

			return fieldName;
		}
	}

	[Serializable]
	[TableOrView("UCE_DigitsToAddDetails")]
	[TableName("UCE_DigitsToAddDetails")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[ExplicitColumns()]
	public class DTOBasic : IDTOBase, GUIDField
	{
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public System.Guid GUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("DigitsToAddGUID")]
		[Unique.Lib.NPoco.Column("DigitsToAddGUID")]
		public System.Guid DigitsToAddGUID { get; set; }
		/// <summary>
		/// This is held as a string, so leading zeros are kept. "01" and "1" count as different
		/// values in IsMatch.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Starting_With")]
		[Unique.Lib.NPoco.Column("Starting_With")]
		public string StartingWith { get; set; }
		/// <summary>
		/// This is a byte, so only lengths from 0 to 255 can be held.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Ext_Length")]
		[Unique.Lib.NPoco.Column("Ext_Length")]
		public byte ExtLength { get; set; }
		/// <summary>
		/// IsMatch treats null and an empty string as different values.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("NNX_Info_To_Add")]
		[Unique.Lib.NPoco.Column("NNX_Info_To_Add")]
		public string NNXInfoToAdd { get; set; }

		/// <summary>
		/// This is a shallow copy, but all fields are value types or immutable strings.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}

	public class Compare
	{
		/// <summary>
		/// This throws on a null argument. String fields are compared ordinally, so letter case and
		/// leading or trailing spaces all count.
		/// </summary>
		public static Boolean IsMatch(DTOBasic first, DTOBasic second)
		{
			if (first.GUID != second.GUID) return false;
			if (first.DigitsToAddGUID != second.DigitsToAddGUID) return false;
			if (first.StartingWith != second.StartingWith) return false;
			if (first.ExtLength != second.ExtLength) return false;
			if (first.NNXInfoToAdd != second.NNXInfoToAdd) return false;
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
