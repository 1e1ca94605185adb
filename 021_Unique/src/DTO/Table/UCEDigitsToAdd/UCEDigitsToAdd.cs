using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.UCEDigitsToAdd
{
	/// <summary>
	/// These constants must stay equal to the Column attribute names on DTOBasic and to the strings
	/// in SchemaName. Nothing checks this at compile time.
	/// </summary>
	public class SchemaDef
	{
		/// <summary>
		/// Table or view name
		/// </summary>
		public const string TableOrViewName = "UCE_DigitsToAdd";

		///<summary>
		///This represent the database field name.
		///</summary>
		public const string FdGUID = "GUID";
		///<summary>
		///This represent the database field name.
		///</summary>
		public const string FdSwitchGUID = "SwitchGUID";
		///<summary>
		///This represent the database field name.
		///</summary>
		public const string FdDisable = "Disable";
		///<summary>
		///This represent the database field name.
		///</summary>
		public const string FdDialCodeDescription = "Dial_Code_Description";
	}

	public class SchemaName
	{
		///<summary>
		///This represent the database table or view name.
		///</summary>
		public string TableOrViewName()
		{
			return "UCE_DigitsToAdd";
		}

		///<summary>
		///This represent the database field name.
		///</summary>
		public string FnGUID(bool includeTableName = false)
		{
			String fieldName = "GUID";

			if (includeTableName)
			{
				fieldName = "UCE_DigitsToAdd." + fieldName;
			}

			return fieldName;
		}

		///<summary>
		///This represent the database field name.
		///</summary>
		public string FnSwitchGUID(bool includeTableName = false)
		{
			String fieldName = "SwitchGUID";

			if (includeTableName)
			{
				fieldName = "UCE_DigitsToAdd." + fieldName;
			}

			return fieldName;
		}

		///<summary>
		///This represent the database field name.
		///</summary>
		public string FnDisable(bool includeTableName = false)
		{
			String fieldName = "Disable";

			if (includeTableName)
			{
				fieldName = "UCE_DigitsToAdd." + fieldName;
			}

			return fieldName;
		}

		///<summary>
		///This represent the database field name.
		///</summary>
		public string FnDialCodeDescription(bool includeTableName = false)
		{
			String fieldName = "Dial_Code_Description";

			if (includeTableName)
			{
				fieldName = "UCE_DigitsToAdd." + fieldName;
			}

			return fieldName;
		}
	}

	[Serializable]
	[TableOrView("UCE_DigitsToAdd")]
	[TableName("UCE_DigitsToAdd")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[ExplicitColumns()]
	public class DTOBasic : IDTOBase, GUIDField
	{
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public System.Guid GUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
		[Unique.Lib.NPoco.Column("SwitchGUID")]
		public System.Guid SwitchGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Disable")]
		[Unique.Lib.NPoco.Column("Disable")]
		public bool Disable { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Dial_Code_Description")]
		[Unique.Lib.NPoco.Column("Dial_Code_Description")]
		public string DialCodeDescription { get; set; }

		/// <summary>
		/// This is a shallow copy, but every field is a value type or an immutable string.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}

	public class Compare
	{
		/// <summary>
		/// This throws if either argument is null. Disable is part of the comparison, so toggling
		/// it alone makes two records differ. The description is compared ordinally and
		/// case-sensitively.
		/// </summary>
		public static Boolean IsMatch(DTOBasic first, DTOBasic second)
		{
			if (first.GUID != second.GUID) return false;
			if (first.SwitchGUID != second.SwitchGUID) return false;
			if (first.Disable != second.Disable) return false;
			if (first.DialCodeDescription != second.DialCodeDescription) return false;
			return true;
		}
	}

	public class Query : CommonTableQuery<DTOBasic>
	{
		/// <summary>
		/// A new helper is built on every call.
		/// </summary>
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
