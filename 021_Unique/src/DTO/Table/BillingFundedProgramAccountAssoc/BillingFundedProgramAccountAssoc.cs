/*
 * Maps the BillingFundedProgramAccountAssoc table. SchemaDef and SchemaName give its column names,
 * as constants and as optionally table-qualified strings. DTOBasic is the row object: its
 * attributes tie each property to a column for both the Unique.Utilities reflection layer and
 * NPoco, with GUID as the primary key. A row holds a funded program GUID and a billing account
 * GUID, several funding codes as strings, two decimal allotment amounts and an optional update
 * date. Compare.IsMatch tests two rows field by field, and Query.GetHelper returns a query helper
 * parameterised by DTOBasic and SchemaName.
 */
namespace Unique.DTO.Table.BillingFundedProgramAccountAssoc
{
	using System;
	using Unique.CoreBase.DTO;
	using Unique.CoreBase.Root.DAOCore.DAODataCommand;
	using Unique.Utilities.DTO.Reflection;
	using Unique.Lib.NPoco;
	
	
	
	/// <summary>
	/// These strings are repeated in SchemaName and in the DTOBasic column attributes, so a renamed
	/// column must be changed in all three places. Because they are const, other assemblies compile
	/// the value in and only pick up a change when rebuilt.
	/// </summary>
	public class SchemaDef
	{
		// Table and Field Details
		public const string TableOrViewName = "BillingFundedProgramAccountAssoc";
		public const string FdGUID = "GUID";
		public const string FdFundedProgramGUID = "FundedProgramGUID";
		public const string FdBillingAccountGUID = "BillingAccountGUID";
		public const string FdFundsCenter = "Funds_Center";
		public const string FdFund = "Fund";
		public const string FdFunctionalArea = "Functional_Area";
		public const string FdFundStatusInformation = "Fund_Status_Information";
		public const string FdAdditionalFundInformation = "Additional_Fund_Information";
		public const string FdDistributionFA = "Distribution_FA";
		public const string FdAllotment = "Allotment";
		public const string FdAvailableAllotment = "Available_Allotment";
		public const string FdFundingUpdatedDate = "Funding_Updated_Date";
	}
	
	/// <summary>
	/// Holds no fields; each method builds its string on every call, so results never depend on
	/// earlier calls or on which instance is used.
	/// </summary>
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "BillingFundedProgramAccountAssoc";
		}
		
		/// <summary>
		/// Returns the bare column name by default. Passing true prefixes the table name and a dot,
		/// giving "BillingFundedProgramAccountAssoc.GUID", which keeps GUID unambiguous when
		/// several joined tables have a GUID column. Every Fn method below follows this pattern.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string fieldName = "GUID";
			if (includeTableName)
			{
				fieldName = "BillingFundedProgramAccountAssoc." + fieldName;
			}
			return fieldName;
		}

		public string FnFundedProgramGUID(bool includeTableName = false)
		{
			string fieldName = "FundedProgramGUID";
			if (includeTableName)
			{
				fieldName = "BillingFundedProgramAccountAssoc." + fieldName;
			}
			return fieldName;
		}

		public string FnBillingAccountGUID(bool includeTableName = false)
		{
			string fieldName = "BillingAccountGUID";
			if (includeTableName)
			{
				fieldName = "BillingFundedProgramAccountAssoc." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// The database name keeps its underscore (Funds_Center) while the DTOBasic property drops
		/// it (FundsCenter). SQL text must therefore use this method or SchemaDef.FdFundsCenter,
		/// not the property name.
		/// </summary>
		public string FnFundsCenter(bool includeTableName = false)
		{
			string fieldName = "Funds_Center";
			if (includeTableName)
			{
				fieldName = "BillingFundedProgramAccountAssoc." + fieldName;
			}
			return fieldName;
		}

		public string FnFund(bool includeTableName = false)
		{
			string fieldName = "Fund";
			if (includeTableName)
			{
				fieldName = "BillingFundedProgramAccountAssoc." + fieldName;
			}
			return fieldName;
		}

		public string FnFunctionalArea(bool includeTableName = false)
		{
			string fieldName = "Functional_Area";
			if (includeTableName)
			{
				fieldName = "BillingFundedProgramAccountAssoc." + fieldName;
			}
			return fieldName;
		}

		public string FnFundStatusInformation(bool includeTableName = false)
		{
			string fieldName = "Fund_Status_Information";
			if (includeTableName)
			{
				fieldName = "BillingFundedProgramAccountAssoc." + fieldName;
			}
			return fieldName;
		}

		public string FnAdditionalFundInformation(bool includeTableName = false)
		{
			string fieldName = "Additional_Fund_Information";
			if (includeTableName)
			{
				fieldName = "BillingFundedProgramAccountAssoc." + fieldName;
			}
			return fieldName;
		}

		public string FnDistributionFA(bool includeTableName = false)
		{
			string fieldName = "Distribution_FA";
			if (includeTableName)
			{
				fieldName = "BillingFundedProgramAccountAssoc." + fieldName;
			}
			return fieldName;
		}

		public string FnAllotment(bool includeTableName = false)
		{
			string fieldName = "Allotment";
			if (includeTableName)
			{
				fieldName = "BillingFundedProgramAccountAssoc." + fieldName;
			}
			return fieldName;
		}

		public string FnAvailableAllotment(bool includeTableName = false)
		{
			string fieldName = "Available_Allotment";
			if (includeTableName)
			{
				fieldName = "BillingFundedProgramAccountAssoc." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// This column backs a DateTime? property, so it may be NULL in stored rows.
		/// </summary>
		public string FnFundingUpdatedDate(bool includeTableName = false)
		{
			string fieldName = "Funding_Updated_Date";
			if (includeTableName)
			{
				fieldName = "BillingFundedProgramAccountAssoc." + fieldName;
			}
			return fieldName;
		}
	}
	
	
	
	/// <summary>
	/// Data Transfer Object class which maps to table <b>'BillingFundedProgramAccountAssoc'</b>
	/// </summary>
	[TableOrView("BillingFundedProgramAccountAssoc")]
	[TableName("BillingFundedProgramAccountAssoc")]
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
		/// Gets the FundedProgramGUID
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("FundedProgramGUID")]
		[Unique.Lib.NPoco.Column("FundedProgramGUID")]
		public Guid FundedProgramGUID { get; set; }
		
		/// <summary>
		/// Gets the BillingAccountGUID
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("BillingAccountGUID")]
		[Unique.Lib.NPoco.Column("BillingAccountGUID")]
		public Guid BillingAccountGUID { get; set; }
		
		/// <summary>
		/// Gets the FundsCenter
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Funds_Center")]
		[Unique.Lib.NPoco.Column("Funds_Center")]
		public string FundsCenter { get; set; }
		
		/// <summary>
		/// Gets the Fund
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Fund")]
		[Unique.Lib.NPoco.Column("Fund")]
		public string Fund { get; set; }
		
		/// <summary>
		/// Gets the FunctionalArea
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Functional_Area")]
		[Unique.Lib.NPoco.Column("Functional_Area")]
		public string FunctionalArea { get; set; }
		
		/// <summary>
		/// Gets the FundStatusInformation
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Fund_Status_Information")]
		[Unique.Lib.NPoco.Column("Fund_Status_Information")]
		public string FundStatusInformation { get; set; }
		
		/// <summary>
		/// Gets the AdditionalFundInformation
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Additional_Fund_Information")]
		[Unique.Lib.NPoco.Column("Additional_Fund_Information")]
		public string AdditionalFundInformation { get; set; }
		
		/// <summary>
		/// Gets the DistributionFA
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Distribution_FA")]
		[Unique.Lib.NPoco.Column("Distribution_FA")]
		public string DistributionFA { get; set; }
		
		/// <summary>
		/// Gets the Allotment
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Allotment")]
		[Unique.Lib.NPoco.Column("Allotment")]
		public decimal Allotment { get; set; }
		
		/// <summary>
		/// Gets the AvailableAllotment
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Available_Allotment")]
		[Unique.Lib.NPoco.Column("Available_Allotment")]
		public decimal AvailableAllotment { get; set; }
		
		/// <summary>
		/// Gets the FundingUpdatedDate
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Funding_Updated_Date")]
		[Unique.Lib.NPoco.Column("Funding_Updated_Date")]
		public DateTime? FundingUpdatedDate { get; set; }
		

		#endregion
		#region Copies
		/// <summary>
		/// MemberwiseClone makes a shallow copy. Every property here is a Guid, decimal, DateTime?
		/// or immutable string, so setting a property on the copy never changes the original. The
		/// copy keeps the same GUID, so it still carries the original row's primary key.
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
		/// Checks all twelve properties in declaration order and returns false at the first
		/// difference, true only when every one matches. Both arguments must be non-null, since the
		/// first property read would otherwise throw. Strings compare by value, ordinal and
		/// case-sensitive, so "Fund" and "fund" differ, and null differs from "".
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			// The key is tested first, so rows with different GUIDs are rejected before any other
			// field is read.
			if (first.GUID 	!= second.GUID) return false;
			if (first.FundedProgramGUID 	!= second.FundedProgramGUID) return false;
			if (first.BillingAccountGUID 	!= second.BillingAccountGUID) return false;
			if (first.FundsCenter 	!= second.FundsCenter) return false;
			if (first.Fund 	!= second.Fund) return false;
			if (first.FunctionalArea 	!= second.FunctionalArea) return false;
			if (first.FundStatusInformation 	!= second.FundStatusInformation) return false;
			if (first.AdditionalFundInformation 	!= second.AdditionalFundInformation) return false;
			if (first.DistributionFA 	!= second.DistributionFA) return false;
			// Decimal != compares numeric value, not scale, so 100.0m and 100.00m count as equal
			// here.
			if (first.Allotment 	!= second.Allotment) return false;
			if (first.AvailableAllotment 	!= second.AvailableAllotment) return false;
			// The lifted != on DateTime? treats two nulls as equal and a null against any date as
			// unequal. Two dates are compared by Ticks alone, so Kind is ignored.
			if (first.FundingUpdatedDate 	!= second.FundingUpdatedDate) return false;
			return true;
		}
	}
	
	public class Query: CommonTableQuery<DTOBasic>
	{ 
		/// <summary>
		/// Builds a fresh InstanceTableQuery on each call with nothing cached, so every caller gets
		/// its own helper.
		/// </summary>
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
