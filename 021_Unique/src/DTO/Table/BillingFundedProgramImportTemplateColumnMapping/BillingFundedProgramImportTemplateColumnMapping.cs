/*
 * Maps the BillingFundedProgramImportTemplateColumnMapping table, in the same layout as the other
 * table files. A row ties one column of an import template, referenced by
 * FundedProgramImportTemplateGUID, to a required short position and an optional short sort value.
 * It also holds a heading caption, a related system field name, and three text settings: a replace
 * regular expression, a format string and a mask. SchemaDef and SchemaName supply names, DTOBasic
 * is the NPoco-mapped row with GUID as key, Compare.IsMatch tests field equality and
 * Query.GetHelper returns a helper typed to DTOBasic and SchemaName.
 */
namespace Unique.DTO.Table.BillingFundedProgramImportTemplateColumnMapping
{
	using System;
	using Unique.CoreBase.DTO;
	using Unique.CoreBase.Root.DAOCore.DAODataCommand;
	using Unique.Utilities.DTO.Reflection;
	using Unique.Lib.NPoco;
	
	
	
	/// <summary>
	/// The underscored database names differ from the DTOBasic property names; for example,
	/// Column_Index maps to ColumnIndex. Build SQL from these constants or from SchemaName, and
	/// keep the spellings in step with the column attributes.
	/// </summary>
	public class SchemaDef
	{
		// Table and Field Details
		public const string TableOrViewName = "BillingFundedProgramImportTemplateColumnMapping";
		public const string FdGUID = "GUID";
		public const string FdFundedProgramImportTemplateGUID = "FundedProgramImportTemplateGUID";
		public const string FdColumnIndex = "Column_Index";
		public const string FdSort = "Sort";
		public const string FdColumnHeadingCaption = "Column_Heading_Caption";
		public const string FdRelatedSystemFieldName = "Related_System_Field_Name";
		public const string FdReplaceTextRegularExpression = "Replace_Text_Regular_Expression";
		public const string FdFormatString = "Format_String";
		public const string FdMask = "Mask";
	}
	
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "BillingFundedProgramImportTemplateColumnMapping";
		}
		
		/// <summary>
		/// Returns "GUID", or "BillingFundedProgramImportTemplateColumnMapping.GUID" when
		/// includeTableName is true; all Fn methods here work the same way.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string fieldName = "GUID";
			if (includeTableName)
			{
				fieldName = "BillingFundedProgramImportTemplateColumnMapping." + fieldName;
			}
			return fieldName;
		}

		public string FnFundedProgramImportTemplateGUID(bool includeTableName = false)
		{
			string fieldName = "FundedProgramImportTemplateGUID";
			if (includeTableName)
			{
				fieldName = "BillingFundedProgramImportTemplateColumnMapping." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Backs a non-nullable short, so every mapping row has a position within -32768 to 32767.
		/// An unset DTOBasic holds 0.
		/// </summary>
		public string FnColumnIndex(bool includeTableName = false)
		{
			string fieldName = "Column_Index";
			if (includeTableName)
			{
				fieldName = "BillingFundedProgramImportTemplateColumnMapping." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Backs a short?, so unlike Column_Index this value may be NULL.
		/// </summary>
		public string FnSort(bool includeTableName = false)
		{
			string fieldName = "Sort";
			if (includeTableName)
			{
				fieldName = "BillingFundedProgramImportTemplateColumnMapping." + fieldName;
			}
			return fieldName;
		}

		public string FnColumnHeadingCaption(bool includeTableName = false)
		{
			string fieldName = "Column_Heading_Caption";
			if (includeTableName)
			{
				fieldName = "BillingFundedProgramImportTemplateColumnMapping." + fieldName;
			}
			return fieldName;
		}

		public string FnRelatedSystemFieldName(bool includeTableName = false)
		{
			string fieldName = "Related_System_Field_Name";
			if (includeTableName)
			{
				fieldName = "BillingFundedProgramImportTemplateColumnMapping." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// The pattern is stored and carried as plain text; nothing in this file compiles or checks
		/// it.
		/// </summary>
		public string FnReplaceTextRegularExpression(bool includeTableName = false)
		{
			string fieldName = "Replace_Text_Regular_Expression";
			if (includeTableName)
			{
				fieldName = "BillingFundedProgramImportTemplateColumnMapping." + fieldName;
			}
			return fieldName;
		}

		public string FnFormatString(bool includeTableName = false)
		{
			string fieldName = "Format_String";
			if (includeTableName)
			{
				fieldName = "BillingFundedProgramImportTemplateColumnMapping." + fieldName;
			}
			return fieldName;
		}

		public string FnMask(bool includeTableName = false)
		{
			string fieldName = "Mask";
			if (includeTableName)
			{
				fieldName = "BillingFundedProgramImportTemplateColumnMapping." + fieldName;
			}
			return fieldName;
		}
	}
	
	
	
	/// <summary>
	/// Data Transfer Object class which maps to table <b>'BillingFundedProgramImportTemplateColumnMapping'</b>
	/// </summary>
	[TableOrView("BillingFundedProgramImportTemplateColumnMapping")]
	[TableName("BillingFundedProgramImportTemplateColumnMapping")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[ExplicitColumns]
	[Serializable]
	public class DTOBasic : IDTOBase, GUIDField
	{
		#region Model Properties
		/// <summary>
		/// Gets the GUID
		/// </summary>
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }
		
		/// <summary>
		/// Gets the FundedProgramImportTemplateGUID
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("FundedProgramImportTemplateGUID")]
		[Unique.Lib.NPoco.Column("FundedProgramImportTemplateGUID")]
		public Guid FundedProgramImportTemplateGUID { get; set; }
		
		/// <summary>
		/// Gets the ColumnIndex
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Column_Index")]
		[Unique.Lib.NPoco.Column("Column_Index")]
		public short ColumnIndex { get; set; }
		
		/// <summary>
		/// Gets the Sort
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Sort")]
		[Unique.Lib.NPoco.Column("Sort")]
		public short? Sort { get; set; }
		
		/// <summary>
		/// Gets the ColumnHeadingCaption
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Column_Heading_Caption")]
		[Unique.Lib.NPoco.Column("Column_Heading_Caption")]
		public string ColumnHeadingCaption { get; set; }
		
		/// <summary>
		/// Gets the RelatedSystemFieldName
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Related_System_Field_Name")]
		[Unique.Lib.NPoco.Column("Related_System_Field_Name")]
		public string RelatedSystemFieldName { get; set; }
		
		/// <summary>
		/// Gets the ReplaceTextRegularExpression
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Replace_Text_Regular_Expression")]
		[Unique.Lib.NPoco.Column("Replace_Text_Regular_Expression")]
		public string ReplaceTextRegularExpression { get; set; }
		
		/// <summary>
		/// Gets the FormatString
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Format_String")]
		[Unique.Lib.NPoco.Column("Format_String")]
		public string FormatString { get; set; }
		
		/// <summary>
		/// Gets the Mask
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Mask")]
		[Unique.Lib.NPoco.Column("Mask")]
		public string Mask { get; set; }
		

		#endregion
		#region Copies
		/// <summary>
		/// Shallow copy via MemberwiseClone. All properties are Guid, short, short? or immutable
		/// string, so editing the copy leaves the original untouched, while the GUID key stays the
		/// same.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
		#endregion

	}
	
	public class Compare
	{
		/// <summary>
		/// Compares all nine properties, stopping at the first mismatch. Both arguments must be
		/// non-null. String fields compare ordinally and case-sensitively, and null does not equal
		/// "".
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if (first.GUID 	!= second.GUID) return false;
			if (first.FundedProgramImportTemplateGUID 	!= second.FundedProgramImportTemplateGUID) return false;
			// Plain short comparison, for example 3 against 3 matches and 3 against 4 fails.
			if (first.ColumnIndex 	!= second.ColumnIndex) return false;
			// Lifted comparison on short?: two nulls match, but null against 0 does not.
			if (first.Sort 	!= second.Sort) return false;
			if (first.ColumnHeadingCaption 	!= second.ColumnHeadingCaption) return false;
			if (first.RelatedSystemFieldName 	!= second.RelatedSystemFieldName) return false;
			// Patterns compare as text, not by meaning, so two equivalent expressions spelled
			// differently count as different.
			if (first.ReplaceTextRegularExpression 	!= second.ReplaceTextRegularExpression) return false;
			if (first.FormatString 	!= second.FormatString) return false;
			if (first.Mask 	!= second.Mask) return false;
			return true;
		}
	}
	
	public class Query: CommonTableQuery<DTOBasic>
	{ 
		/// <summary>
		/// Returns a new helper on every call; no instance is shared between callers.
		/// </summary>
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
