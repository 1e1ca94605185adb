/*
 * Maps the BillingFundedProgramPartialTransferResolutionDetail table. Each row carries a
 * TransferResolutionMainGUID, a historical account number and funded program as text, and a GUID
 * for each of those two. It also holds a required decimal total resolved cost and an optional
 * decimal foreign-currency total. SchemaDef and SchemaName supply names, DTOBasic is the
 * NPoco-mapped row keyed by GUID, Compare.IsMatch tests equality field by field and
 * Query.GetHelper returns a helper typed to DTOBasic and SchemaName.
 */
namespace Unique.DTO.Table.BillingFundedProgramPartialTransferResolutionDetail
{
	using System;
	using Unique.CoreBase.DTO;
	using Unique.CoreBase.Root.DAOCore.DAODataCommand;
	using Unique.Utilities.DTO.Reflection;
	using Unique.Lib.NPoco;
	
	
	
	/// <summary>
	/// Both the account and the funded program appear twice: as text (Historical_Account_Number,
	/// Historical_Funded_Program) and as GUID columns. Edits that change one form do not touch the
	/// other, so each must be set on its own.
	/// </summary>
	public class SchemaDef
	{
		// Table and Field Details
		public const string TableOrViewName = "BillingFundedProgramPartialTransferResolutionDetail";
		public const string FdGUID = "GUID";
		/// <summary>
		/// TransferResolutionMainGUID backs a non-nullable Guid, so a DTOBasic never set by its
		/// caller holds Guid.Empty rather than null.
		/// </summary>
		public const string FdTransferResolutionMainGUID = "TransferResolutionMainGUID";
		public const string FdHistoricalAccountNumber = "Historical_Account_Number";
		public const string FdHistoricalBillingAccountGUID = "HistoricalBillingAccountGUID";
		public const string FdHistoricalFundedProgram = "Historical_Funded_Program";
		public const string FdHistoricalBillingFundedProgramGUID = "HistoricalBillingFundedProgramGUID";
		public const string FdTotalAccountResolvedCost = "Total_Account_Resolved_Cost";
		public const string FdTotalAccountForeignCurrencyResolvedCost = "Total_Account_Foreign_Currency_Resolved_Cost";
	}
	
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "BillingFundedProgramPartialTransferResolutionDetail";
		}
		
		/// <summary>
		/// Returns "GUID", or with the table-name prefix and a dot when includeTableName is true;
		/// every Fn method in this class behaves the same way.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string fieldName = "GUID";
			if (includeTableName)
			{
				fieldName = "BillingFundedProgramPartialTransferResolutionDetail." + fieldName;
			}
			return fieldName;
		}

		public string FnTransferResolutionMainGUID(bool includeTableName = false)
		{
			string fieldName = "TransferResolutionMainGUID";
			if (includeTableName)
			{
				fieldName = "BillingFundedProgramPartialTransferResolutionDetail." + fieldName;
			}
			return fieldName;
		}

		public string FnHistoricalAccountNumber(bool includeTableName = false)
		{
			string fieldName = "Historical_Account_Number";
			if (includeTableName)
			{
				fieldName = "BillingFundedProgramPartialTransferResolutionDetail." + fieldName;
			}
			return fieldName;
		}

		public string FnHistoricalBillingAccountGUID(bool includeTableName = false)
		{
			string fieldName = "HistoricalBillingAccountGUID";
			if (includeTableName)
			{
				fieldName = "BillingFundedProgramPartialTransferResolutionDetail." + fieldName;
			}
			return fieldName;
		}

		public string FnHistoricalFundedProgram(bool includeTableName = false)
		{
			string fieldName = "Historical_Funded_Program";
			if (includeTableName)
			{
				fieldName = "BillingFundedProgramPartialTransferResolutionDetail." + fieldName;
			}
			return fieldName;
		}

		public string FnHistoricalBillingFundedProgramGUID(bool includeTableName = false)
		{
			string fieldName = "HistoricalBillingFundedProgramGUID";
			if (includeTableName)
			{
				fieldName = "BillingFundedProgramPartialTransferResolutionDetail." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Backs a non-nullable decimal, so an unset DTOBasic holds 0m here, whereas the
		/// foreign-currency total can be null.
		/// </summary>
		public string FnTotalAccountResolvedCost(bool includeTableName = false)
		{
			string fieldName = "Total_Account_Resolved_Cost";
			if (includeTableName)
			{
				fieldName = "BillingFundedProgramPartialTransferResolutionDetail." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Backs a decimal?, so this column may be NULL.
		/// </summary>
		public string FnTotalAccountForeignCurrencyResolvedCost(bool includeTableName = false)
		{
			string fieldName = "Total_Account_Foreign_Currency_Resolved_Cost";
			if (includeTableName)
			{
				fieldName = "BillingFundedProgramPartialTransferResolutionDetail." + fieldName;
			}
			return fieldName;
		}
	}
	
	
	
	/// <summary>
	/// Data Transfer Object class which maps to table <b>'BillingFundedProgramPartialTransferResolutionDetail'</b>
	/// </summary>
	[TableOrView("BillingFundedProgramPartialTransferResolutionDetail")]
	[TableName("BillingFundedProgramPartialTransferResolutionDetail")]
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
		/// Gets the TransferResolutionMainGUID
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("TransferResolutionMainGUID")]
		[Unique.Lib.NPoco.Column("TransferResolutionMainGUID")]
		public Guid TransferResolutionMainGUID { get; set; }
		
		/// <summary>
		/// Gets the HistoricalAccountNumber
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Historical_Account_Number")]
		[Unique.Lib.NPoco.Column("Historical_Account_Number")]
		public string HistoricalAccountNumber { get; set; }
		
		/// <summary>
		/// Gets the HistoricalBillingAccountGUID
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("HistoricalBillingAccountGUID")]
		[Unique.Lib.NPoco.Column("HistoricalBillingAccountGUID")]
		public Guid HistoricalBillingAccountGUID { get; set; }
		
		/// <summary>
		/// Gets the HistoricalFundedProgram
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Historical_Funded_Program")]
		[Unique.Lib.NPoco.Column("Historical_Funded_Program")]
		public string HistoricalFundedProgram { get; set; }
		
		/// <summary>
		/// Gets the HistoricalBillingFundedProgramGUID
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("HistoricalBillingFundedProgramGUID")]
		[Unique.Lib.NPoco.Column("HistoricalBillingFundedProgramGUID")]
		public Guid HistoricalBillingFundedProgramGUID { get; set; }
		
		/// <summary>
		/// Gets the TotalAccountResolvedCost
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Total_Account_Resolved_Cost")]
		[Unique.Lib.NPoco.Column("Total_Account_Resolved_Cost")]
		public decimal TotalAccountResolvedCost { get; set; }
		
		/// <summary>
		/// Gets the TotalAccountForeignCurrencyResolvedCost
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Total_Account_Foreign_Currency_Resolved_Cost")]
		[Unique.Lib.NPoco.Column("Total_Account_Foreign_Currency_Resolved_Cost")]
		public decimal? TotalAccountForeignCurrencyResolvedCost { get; set; }
		

		#endregion
		#region Copies
		/// <summary>
		/// Shallow copy via MemberwiseClone. All properties are Guids, decimals or immutable
		/// strings, so setting a value on the copy leaves the original as it was, and both keep the
		/// same GUID.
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
		/// Walks all eight properties and returns false at the first mismatch, true only if all
		/// agree. Both arguments must be non-null. Strings compare ordinally and case-sensitively,
		/// and null differs from "".
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if (first.GUID 	!= second.GUID) return false;
			if (first.TransferResolutionMainGUID 	!= second.TransferResolutionMainGUID) return false;
			if (first.HistoricalAccountNumber 	!= second.HistoricalAccountNumber) return false;
			if (first.HistoricalBillingAccountGUID 	!= second.HistoricalBillingAccountGUID) return false;
			if (first.HistoricalFundedProgram 	!= second.HistoricalFundedProgram) return false;
			if (first.HistoricalBillingFundedProgramGUID 	!= second.HistoricalBillingFundedProgramGUID) return false;
			// Decimal equality ignores scale, so 250.5m and 250.50m match.
			if (first.TotalAccountResolvedCost 	!= second.TotalAccountResolvedCost) return false;
			// Lifted comparison on decimal?: two nulls match, null against 0m does not, and 5.0m
			// against 5.00m matches.
			if (first.TotalAccountForeignCurrencyResolvedCost 	!= second.TotalAccountForeignCurrencyResolvedCost) return false;
			return true;
		}
	}
	
	public class Query: CommonTableQuery<DTOBasic>
	{ 
		/// <summary>
		/// Returns a new helper per call, not a shared one.
		/// </summary>
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
