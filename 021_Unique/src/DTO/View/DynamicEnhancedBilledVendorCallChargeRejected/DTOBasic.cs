/*
 * Maps rows of DynamicEnhancedBilledVendorCallChargeRejected. SchemaDef lists the table name and
 * seven column names as constants, SchemaName returns each column name with an optional table
 * prefix, and DTOBasic is the row object tied to those columns by attributes. The table name on
 * DTOBasic comes from SchemaDef, but the column strings are repeated as literals in SchemaName and
 * in the Column attributes, so all three must change together.
 */
using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.DynamicEnhancedBilledVendorCallChargeRejected
{
	#region SchemaDef
	public class SchemaDef {
	   public const string TableOrViewName = "DynamicEnhancedBilledVendorCallChargeRejected";
	   public const string FdBillingAccountGUID = "BillingAccountGUID";
	   public const string FdDirectoryNumber = "Directory_Number";
	   public const string FdFiscalYearName = "Fiscal_Year_Name";
	   public const string FdBillingStartDate = "Billing_Start_Date";
	   public const string FdBillingEndDate = "Billing_End_Date";
	   public const string FdTotalCallCharges = "Total_Call_Charges";
	   public const string FdTotalCost = "Total_Cost";
	}
	#endregion SchemaDef

	#region SchemaName

	/// <summary>
	/// Each Fn method returns its column name and, when includeTableName is true, prepends the
	/// table name and a dot. For example, FnTotalCost(true) gives
	/// DynamicEnhancedBilledVendorCallChargeRejected.Total_Cost.
	/// </summary>
	public class SchemaName {
		#region Method TableOrViewName()
		public string TableOrViewName() {
			return "DynamicEnhancedBilledVendorCallChargeRejected";
		}
		#endregion Method TableOrViewName()

		#region Method FnBillingAccountGUID
		public string FnBillingAccountGUID(bool includeTableName = false) {
			string fName = "BillingAccountGUID";
			if (includeTableName) {
				fName = "DynamicEnhancedBilledVendorCallChargeRejected." + fName;
			}

			return fName;
		}
		#endregion Method FnBillingAccountGUID

		#region Method FnDirectoryNumber
		public string FnDirectoryNumber(bool includeTableName = false) {
			string fName = "Directory_Number";
			if (includeTableName) {
				fName = "DynamicEnhancedBilledVendorCallChargeRejected." + fName;
			}

			return fName;
		}
		#endregion Method FnDirectoryNumber

		#region Method FnFiscalYearName
		public string FnFiscalYearName(bool includeTableName = false) {
			string fName = "Fiscal_Year_Name";
			if (includeTableName) {
				fName = "DynamicEnhancedBilledVendorCallChargeRejected." + fName;
			}

			return fName;
		}
		#endregion Method FnFiscalYearName

		#region Method FnBillingStartDate
		public string FnBillingStartDate(bool includeTableName = false) {
			string fName = "Billing_Start_Date";
			if (includeTableName) {
				fName = "DynamicEnhancedBilledVendorCallChargeRejected." + fName;
			}

			return fName;
		}
		#endregion Method FnBillingStartDate

		#region Method FnBillingEndDate
		public string FnBillingEndDate(bool includeTableName = false) {
			string fName = "Billing_End_Date";
			if (includeTableName) {
				fName = "DynamicEnhancedBilledVendorCallChargeRejected." + fName;
			}

			return fName;
		}
		#endregion Method FnBillingEndDate

		#region Method FnTotalCallCharges
		public string FnTotalCallCharges(bool includeTableName = false) {
			string fName = "Total_Call_Charges";
			if (includeTableName) {
				fName = "DynamicEnhancedBilledVendorCallChargeRejected." + fName;
			}

			return fName;
		}
		#endregion Method FnTotalCallCharges

		#region Method FnTotalCost
		public string FnTotalCost(bool includeTableName = false) {
			string fName = "Total_Cost";
			if (includeTableName) {
				fName = "DynamicEnhancedBilledVendorCallChargeRejected." + fName;
			}

			return fName;
		}
		#endregion Method FnTotalCost

	} //End of Class SchemaName
	#endregion SchemaName

	/// <summary>
	/// Unlike the subtotal and invoice discrepancy rows, this class implements only IDTOBase and
	/// has no GUID property. ExplicitColumns limits NPoco to the seven properties with Column
	/// attributes.
	/// </summary>
	[Serializable]
	[TableOrViewAttribute(SchemaDef.TableOrViewName)]
	[TableName(SchemaDef.TableOrViewName)]
	[ExplicitColumns]
	public class DTOBasic: IDTOBase
	{

		#region Schema column to property map

		/// <summary>
		/// BillingAccountGUID is Guid?, so a row can come back without a billing account.
		/// </summary>
		[Unique.Lib.NPoco.Column("BillingAccountGUID")]
      [Unique.Utilities.DTO.Reflection.Column("BillingAccountGUID")]
		public System.Guid? BillingAccountGUID { get; set; }

		[Unique.Lib.NPoco.Column("Directory_Number")]
      [Unique.Utilities.DTO.Reflection.Column("Directory_Number")]
		public string DirectoryNumber { get; set; }

		[Unique.Lib.NPoco.Column("Fiscal_Year_Name")]
      [Unique.Utilities.DTO.Reflection.Column("Fiscal_Year_Name")]
		public string FiscalYearName { get; set; }

		/// <summary>
		/// The billing start and end dates are non-nullable DateTime, unlike the nullable totals
		/// below.
		/// </summary>
		[Unique.Lib.NPoco.Column("Billing_Start_Date")]
      [Unique.Utilities.DTO.Reflection.Column("Billing_Start_Date")]
		public System.DateTime BillingStartDate { get; set; }

		[Unique.Lib.NPoco.Column("Billing_End_Date")]
      [Unique.Utilities.DTO.Reflection.Column("Billing_End_Date")]
		public System.DateTime BillingEndDate { get; set; }

		/// <summary>
		/// TotalCallCharges is an int? and TotalCost a decimal?. The count is limited to the int
		/// range, up to 2,147,483,647, and either value can be null.
		/// </summary>
		[Unique.Lib.NPoco.Column("Total_Call_Charges")]
      [Unique.Utilities.DTO.Reflection.Column("Total_Call_Charges")]
		public int? TotalCallCharges { get; set; }

		[Unique.Lib.NPoco.Column("Total_Cost")]
      [Unique.Utilities.DTO.Reflection.Column("Total_Cost")]
		public decimal? TotalCost { get; set; }
		#endregion Schema column to property map

		/// <summary>
		/// Shallow copy through MemberwiseClone. All properties are value types, nullable value
		/// types or strings, so editing the clone leaves the original unchanged.
		/// </summary>
		public DTOBasic Copy() {
			return (DTOBasic) this.MemberwiseClone();
		}
	} //End Of Class DTOBasic

}
