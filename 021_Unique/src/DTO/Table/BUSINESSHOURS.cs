/*
 * Describes the BusinessHours table to two mapping layers. SchemaDef and SchemaName give its four
 * column names, and DTOBasic carries one row, with each property tagged for both the
 * Unique.Utilities reflection attributes and NPoco. Compare checks two rows field by field, and
 * Query.GetHelper pairs DTOBasic with this namespace's SchemaName. The table name has no tbl
 * prefix, so qualified names read "BusinessHours.Day".
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
/// <summary>
///   ***** DO NOT MODIFY THIS FILE *****
///   This file was based off a template, and should only be updated thru a CodeGen
/// </summary>
namespace Unique.DTO.Table
{
	namespace BusinessHours
	{
		public class SchemaDef // without editor
		{
			public const string TableOrViewName = "BusinessHours";
			public const string FdGUID = "GUID";
			public const string FdDay = "Day";
			public const string FdOpenTime = "OpenTime";
			public const string FdCloseTime = "CloseTime";
		}

		public class SchemaName 
		{ 
			public string TableOrViewName()
			{
				return "BusinessHours";
			}
			
			public string FnGUID(bool includeTableName = false)
			{
				string fieldName = "GUID";
				if (includeTableName)
				{
					fieldName = "BusinessHours." + fieldName;
				}
				return fieldName;
			}

			public string FnDay(bool includeTableName = false)
			{
				string fieldName = "Day";
				if (includeTableName)
				{
					fieldName = "BusinessHours." + fieldName;
				}
				return fieldName;
			}

			public string FnOpenTime(bool includeTableName = false)
			{
				string fieldName = "OpenTime";
				if (includeTableName)
				{
					fieldName = "BusinessHours." + fieldName;
				}
				return fieldName;
			}

			public string FnCloseTime(bool includeTableName = false)
			{
				string fieldName = "CloseTime";
				if (includeTableName)
				{
					fieldName = "BusinessHours." + fieldName;
				}
				return fieldName;
			}
		}

		// General Use DTO/DAO - cannot use for Update.
		[TableOrView("BusinessHours")]
		[Serializable]
		[TableName("BusinessHours")]
		[Unique.Lib.NPoco.PrimaryKey("GUID")]
		[ExplicitColumns]
		public class DTOBasic : IDTOBase, GUIDField
		{
			// vvvvvvvvvv DATABASE FIELDS vvvvvvvvvv
			[Unique.Utilities.DTO.Reflection.PrimaryKey]
			[Unique.Utilities.DTO.Reflection.Column("GUID")]
			[Unique.Lib.NPoco.Column("GUID")]
			public Guid GUID { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("Day")]
			[Unique.Lib.NPoco.Column("Day")]
			public string Day { get; set; }

			/// <summary>
			/// Stored as a short, so the value ranges from -32768 to 32767, and CloseTime has the
			/// same range.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("OpenTime")]
			[Unique.Lib.NPoco.Column("OpenTime")]
			public short OpenTime { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("CloseTime")]
			[Unique.Lib.NPoco.Column("CloseTime")]
			public short CloseTime { get; set; }
			// ^^^^^^^^^^ DATABASE FIELDS ^^^^^^^^^^

			public DTOBasic Copy()
			{
				// MemberwiseClone makes a shallow copy, but the fields are a Guid, an immutable
				// string and two shorts, so changing the copy never alters the source row.
				return (DTOBasic)MemberwiseClone();
			}
		}

		public class Compare
		{
			public static bool IsMatch(DTOBasic first, DTOBasic second)
			{
				// Stops at the first differing field. String != is ordinal and case-sensitive, so
				// "Monday" and "monday" differ while two null Day values match. A null first or
				// second argument throws a NullReferenceException.
				if (first.GUID != second.GUID) return false;
				if (first.Day != second.Day) return false;
				if (first.OpenTime != second.OpenTime) return false;
				if (first.CloseTime != second.CloseTime) return false;
				return true;
			}
		}

		public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
		{
			/// <summary>
			/// Builds a new helper on every call and binds DTOBasic to BusinessHours.SchemaName
			/// rather than to another table's names.
			/// </summary>
			public static InstanceTableQuery<DTOBasic, Unique.DTO.Table.BusinessHours.SchemaName> GetHelper()
			{
				return new InstanceTableQuery<DTOBasic, Unique.DTO.Table.BusinessHours.SchemaName>();
			}
		}
	}
}
