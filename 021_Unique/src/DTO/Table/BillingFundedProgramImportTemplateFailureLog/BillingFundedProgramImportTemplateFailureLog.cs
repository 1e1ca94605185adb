/*
 * Maps the BillingFundedProgramImportTemplateFailureLog table. Each row records a failure against
 * an import template, referenced by FundedProgramImportTemplateGUID, with an int row number and a
 * reason string. SchemaDef and SchemaName give the column names, and DTOBasic is the NPoco-mapped
 * row keyed by GUID. Compare.IsMatch tests two rows field by field, and Query.GetHelper returns a
 * helper typed to DTOBasic and SchemaName.
 */
namespace Unique.DTO.Table.BillingFundedProgramImportTemplateFailureLog
{
	using System;
	using Unique.CoreBase.DTO;
	using Unique.CoreBase.Root.DAOCore.DAODataCommand;
	using Unique.Utilities.DTO.Reflection;
	using Unique.Lib.NPoco;
	
	
	
	public class SchemaDef
	{
		// Table and Field Details
		public const string TableOrViewName = "BillingFundedProgramImportTemplateFailureLog";
		public const string FdGUID = "GUID";
		public const string FdFundedProgramImportTemplateGUID = "FundedProgramImportTemplateGUID";
		/// <summary>
		/// Column spelled Row_Number, with an underscore, while the DTOBasic property is RowNumber.
		/// </summary>
		public const string FdRowNumber = "Row_Number";
		public const string FdReasonforFailure = "Reason_for_Failure";
	}
	
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "BillingFundedProgramImportTemplateFailureLog";
		}
		
		/// <summary>
		/// Returns "GUID", or the name prefixed with
		/// "BillingFundedProgramImportTemplateFailureLog." when includeTableName is true; the other
		/// Fn methods match this.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string fieldName = "GUID";
			if (includeTableName)
			{
				fieldName = "BillingFundedProgramImportTemplateFailureLog." + fieldName;
			}
			return fieldName;
		}

		public string FnFundedProgramImportTemplateGUID(bool includeTableName = false)
		{
			string fieldName = "FundedProgramImportTemplateGUID";
			if (includeTableName)
			{
				fieldName = "BillingFundedProgramImportTemplateFailureLog." + fieldName;
			}
			return fieldName;
		}

		public string FnRowNumber(bool includeTableName = false)
		{
			string fieldName = "Row_Number";
			if (includeTableName)
			{
				fieldName = "BillingFundedProgramImportTemplateFailureLog." + fieldName;
			}
			return fieldName;
		}

		public string FnReasonforFailure(bool includeTableName = false)
		{
			string fieldName = "Reason_for_Failure";
			if (includeTableName)
			{
				fieldName = "BillingFundedProgramImportTemplateFailureLog." + fieldName;
			}
			return fieldName;
		}
	}
	
	
	
	/// <summary>
	/// Data Transfer Object class which maps to table <b>'BillingFundedProgramImportTemplateFailureLog'</b>
	/// </summary>
	[TableOrView("BillingFundedProgramImportTemplateFailureLog")]
	[TableName("BillingFundedProgramImportTemplateFailureLog")]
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
		/// Gets the RowNumber
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Row_Number")]
		[Unique.Lib.NPoco.Column("Row_Number")]
		public int RowNumber { get; set; }
		
		/// <summary>
		/// Gets the ReasonforFailure
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Reason_for_Failure")]
		[Unique.Lib.NPoco.Column("Reason_for_Failure")]
		public string ReasonforFailure { get; set; }
		

		#endregion
		#region Copies
		/// <summary>
		/// Shallow copy. The fields are Guids, an int and an immutable string, so the copy can be
		/// edited without changing the original, though it keeps the same GUID key.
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
		/// Compares the four properties in order and returns false at the first mismatch. Neither
		/// argument may be null. ReasonforFailure is compared ordinally and case-sensitively, with
		/// null not equal to "".
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if (first.GUID 	!= second.GUID) return false;
			if (first.FundedProgramImportTemplateGUID 	!= second.FundedProgramImportTemplateGUID) return false;
			if (first.RowNumber 	!= second.RowNumber) return false;
			if (first.ReasonforFailure 	!= second.ReasonforFailure) return false;
			return true;
		}
	}
	
	public class Query: CommonTableQuery<DTOBasic>
	{ 
		/// <summary>
		/// Creates a new helper each call; nothing is cached.
		/// </summary>
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
