/*
 * Maps the DynamicBillingCustomReportSection table. SchemaDef and SchemaName give its table and
 * column names, and DTOBasic holds one row bound to those columns through NPoco and Reflection
 * attributes. Compare tests two rows for equal field values, and Query supplies a table query
 * helper typed by DTOBasic and SchemaName. Two of the row's value columns are nullable, which
 * changes how they default and compare. The classes share no state.
 */
using System;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
namespace Unique.DTO.Table.DynamicBillingCustomReportSection
{
	public class SchemaDef
	{
		public const string TableOrViewName = "DynamicBillingCustomReportSection";
		public const string FdGUID = "GUID";
		public const string FdDynamicBillingCustomReportMainGUID = "DynamicBillingCustomReportMainGUID";
		public const string FdPosition = "Position";
		public const string FdHeaderText = "Header_Text";
		public const string FdSectionDataSource = "Section_Data_Source";
		public const string FdBlankLinesAfterData = "Blank_Lines_After_Data";
		public const string FdSectionStyle = "Section_Style";
	}
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "DynamicBillingCustomReportSection";
		}
		public string FnGUID(bool includeTableName = false)
		{
			string ret = "GUID";
			if (includeTableName)
			{
				ret = "DynamicBillingCustomReportSection." + ret;
			}
			return ret;
		}
		/// <summary>
		/// FnDynamicBillingCustomReportMainGUID(true) gives
		/// "DynamicBillingCustomReportSection.DynamicBillingCustomReportMainGUID". This column name
		/// has no underscores, while most others in this table have them.
		/// </summary>
		public string FnDynamicBillingCustomReportMainGUID(bool includeTableName = false)
		{
			string ret = "DynamicBillingCustomReportMainGUID";
			if (includeTableName)
			{
				ret = "DynamicBillingCustomReportSection." + ret;
			}
			return ret;
		}
		public string FnPosition(bool includeTableName = false)
		{
			string ret = "Position";
			if (includeTableName)
			{
				ret = "DynamicBillingCustomReportSection." + ret;
			}
			return ret;
		}
		public string FnHeaderText(bool includeTableName = false)
		{
			string ret = "Header_Text";
			if (includeTableName)
			{
				ret = "DynamicBillingCustomReportSection." + ret;
			}
			return ret;
		}
		public string FnSectionDataSource(bool includeTableName = false)
		{
			string ret = "Section_Data_Source";
			if (includeTableName)
			{
				ret = "DynamicBillingCustomReportSection." + ret;
			}
			return ret;
		}
		public string FnBlankLinesAfterData(bool includeTableName = false)
		{
			string ret = "Blank_Lines_After_Data";
			if (includeTableName)
			{
				ret = "DynamicBillingCustomReportSection." + ret;
			}
			return ret;
		}
		public string FnSectionStyle(bool includeTableName = false)
		{
			string ret = "Section_Style";
			if (includeTableName)
			{
				ret = "DynamicBillingCustomReportSection." + ret;
			}
			return ret;
		}
	}
	//===========================
	[Serializable]
	[TableOrView("DynamicBillingCustomReportSection")]
	[TableName("DynamicBillingCustomReportSection")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[ExplicitColumns()]
	public class DTOBasic : IDTOBase, GUIDField
	{
		[Unique.Lib.NPoco.Column("GUID")]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Utilities.DTO.Reflection.PrimaryKey()]
		public Guid GUID { get; set; }
		/// <summary>
		/// Guid is a value type, so a new DTOBasic holds Guid.Empty here and in GUID until they are
		/// set.
		/// </summary>
		[Unique.Lib.NPoco.Column("DynamicBillingCustomReportMainGUID")]
		[Unique.Utilities.DTO.Reflection.Column("DynamicBillingCustomReportMainGUID")]
		public Guid DynamicBillingCustomReportMainGUID { get; set; }
		/// <summary>
		/// Position is a plain int with no range enforced here; nothing in this class keeps
		/// positions unique or contiguous within a report.
		/// </summary>
		[Unique.Lib.NPoco.Column("Position")]
		[Unique.Utilities.DTO.Reflection.Column("Position")]
		public int Position { get; set; }
		[Unique.Lib.NPoco.Column("Header_Text")]
		[Unique.Utilities.DTO.Reflection.Column("Header_Text")]
		public string HeaderText { get; set; }
		[Unique.Lib.NPoco.Column("Section_Data_Source")]
		[Unique.Utilities.DTO.Reflection.Column("Section_Data_Source")]
		public string SectionDataSource { get; set; }
		/// <summary>
		/// BlankLinesAfterData and SectionStyle are Nullable, so a new DTOBasic holds null in them
		/// rather than 0, unlike the other value columns.
		/// </summary>
		[Unique.Lib.NPoco.Column("Blank_Lines_After_Data")]
		[Unique.Utilities.DTO.Reflection.Column("Blank_Lines_After_Data")]
		public Nullable<int> BlankLinesAfterData { get; set; }
		[Unique.Lib.NPoco.Column("Section_Style")]
		[Unique.Utilities.DTO.Reflection.Column("Section_Style")]
		public Nullable<byte> SectionStyle { get; set; }
		/// <summary>
		/// This is a shallow MemberwiseClone, but the fields are value types, Nullable structs or
		/// immutable strings, so editing the copy leaves the source unchanged.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)MemberwiseClone();
		}
	}
	//===========================
	public class Compare
	{
		/// <summary>
		/// Stops at the first differing field. The nullable fields use lifted operators, so null
		/// equals null but null and 0 differ. Strings compare ordinally and case-sensitively, and a
		/// null argument throws.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if (first.GUID != second.GUID)
			{
				return false;
			}
			if (first.DynamicBillingCustomReportMainGUID != second.DynamicBillingCustomReportMainGUID)
			{
				return false;
			}
			if (first.Position != second.Position)
			{
				return false;
			}
			if (first.HeaderText != second.HeaderText)
			{
				return false;
			}
			if (first.SectionDataSource != second.SectionDataSource)
			{
				return false;
			}
			if (first.BlankLinesAfterData != second.BlankLinesAfterData)
			{
				return false;
			}
			if (first.SectionStyle != second.SectionStyle)
			{
				return false;
			}
			return true;
		}
	}
	//===========================
	public class Query : CommonTableQuery<DTOBasic>
	{
		/// <summary>
		/// Builds a new helper on every call; nothing is cached.
		/// </summary>
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
