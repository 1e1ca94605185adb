/*
 * Maps rows of the BillSummaryRecurringAndOneTimeCharges database object onto a .NET type and
 * supplies its column names. SchemaDef gives the names as compile-time constants, and SchemaName
 * gives them through methods that can prefix the object name. DTOBasic holds one row; each
 * property carries an NPoco Column attribute and a second ColumnAttribute, both naming the same
 * column. Query is an empty subclass of CommonQuery over DTOBasic, so it relies entirely on
 * inherited behaviour. Every name appears as a separate literal in several places, and all of them
 * must change together.
 */
using System;
using Unique.CoreBase;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.BillSummaryRecurringAndOneTimeCharges {
	/// <summary>
	/// Because these are const fields, other assemblies copy the values in at compile time and keep
	/// the old strings until they are rebuilt.
	/// </summary>
	public class SchemaDef {
		public const string TableOrViewName = "BillSummaryRecurringAndOneTimeCharges";
		public const string FdTotalBills = "Total_Bills";
		public const string FdFiscalYear = "Fiscal_Year";
		public const string FdFiscalMonth = "Fiscal_Month";
		public const string FdBillingPeriodStartDate = "Billing_Period_Start_Date";
		public const string FdBillingPeriodEndDate = "Billing_Period_End_Date";
		public const string FdEquipmentorServiceName = "Equipment_or_Service_Name";
		public const string FdOrganizationPath = "Organization_Path";
		public const string FdTotalOneTimeCharge = "Total_One_Time_Charge";
		public const string FdTotalRecurringCharge = "Total_Recurring_Charge";
		public const string FdTotalQuantity = "Total_Quantity";
	}
	/// <summary>
	/// Each method returns a literal and never reads a field, so it needs no setup before use. With
	/// includeTableName left false, FnTotalQuantity() gives "Total_Quantity". Passing true gives
	/// "BillSummaryRecurringAndOneTimeCharges.Total_Quantity", a hard-coded string rather than one
	/// joined from TableOrViewName().
	/// </summary>
	public class SchemaName {
		public string TableOrViewName() {
			return "BillSummaryRecurringAndOneTimeCharges";
		}
		public string FnTotalBills(bool includeTableName = false) {
			var fdName = "Total_Bills";
			if (includeTableName) {
				fdName = "BillSummaryRecurringAndOneTimeCharges.Total_Bills";
			}
			return fdName;
		}
		public string FnFiscalYear(bool includeTableName = false) {
			var fdName = "Fiscal_Year";
			if (includeTableName) {
				fdName = "BillSummaryRecurringAndOneTimeCharges.Fiscal_Year";
			}
			return fdName;
		}
		public string FnFiscalMonth(bool includeTableName = false) {
			var fdName = "Fiscal_Month";
			if (includeTableName) {
				fdName = "BillSummaryRecurringAndOneTimeCharges.Fiscal_Month";
			}
			return fdName;
		}
		public string FnBillingPeriodStartDate(bool includeTableName = false) {
			var fdName = "Billing_Period_Start_Date";
			if (includeTableName) {
				fdName = "BillSummaryRecurringAndOneTimeCharges.Billing_Period_Start_Date";
			}
			return fdName;
		}
		public string FnBillingPeriodEndDate(bool includeTableName = false) {
			var fdName = "Billing_Period_End_Date";
			if (includeTableName) {
				fdName = "BillSummaryRecurringAndOneTimeCharges.Billing_Period_End_Date";
			}
			return fdName;
		}
		public string FnEquipmentorServiceName(bool includeTableName = false) {
			var fdName = "Equipment_or_Service_Name";
			if (includeTableName) {
				fdName = "BillSummaryRecurringAndOneTimeCharges.Equipment_or_Service_Name";
			}
			return fdName;
		}
		public string FnOrganizationPath(bool includeTableName = false) {
			var fdName = "Organization_Path";
			if (includeTableName) {
				fdName = "BillSummaryRecurringAndOneTimeCharges.Organization_Path";
			}
			return fdName;
		}
		public string FnTotalOneTimeCharge(bool includeTableName = false) {
			var fdName = "Total_One_Time_Charge";
			if (includeTableName) {
				fdName = "BillSummaryRecurringAndOneTimeCharges.Total_One_Time_Charge";
			}
			return fdName;
		}
		public string FnTotalRecurringCharge(bool includeTableName = false) {
			var fdName = "Total_Recurring_Charge";
			if (includeTableName) {
				fdName = "BillSummaryRecurringAndOneTimeCharges.Total_Recurring_Charge";
			}
			return fdName;
		}
		public string FnTotalQuantity(bool includeTableName = false) {
			var fdName = "Total_Quantity";
			if (includeTableName) {
				fdName = "BillSummaryRecurringAndOneTimeCharges.Total_Quantity";
			}
			return fdName;
		}
	}
	/// <summary>
	/// Both object-name attributes must hold the same string as SchemaDef.TableOrViewName. Under
	/// ExplicitColumns, a property added without a Column attribute is not mapped.
	/// </summary>
	[System.Serializable, TableOrView("BillSummaryRecurringAndOneTimeCharges"), TableName("BillSummaryRecurringAndOneTimeCharges"), ExplicitColumns] 
	public class DTOBasic: Unique.CoreBase.DTO.IDTOBase {
		/// <summary>
		/// The row count is nullable here, so a NULL total leaves the property null rather than
		/// zero.
		/// </summary>
		[Unique.Lib.NPoco.Column("Total_Bills"), Unique.Utilities.DTO.Reflection.ColumnAttribute("Total_Bills")] 
		public int? TotalBills { get; set; }
		[Unique.Lib.NPoco.Column("Fiscal_Year"), Unique.Utilities.DTO.Reflection.ColumnAttribute("Fiscal_Year")] 
		public string FiscalYear { get; set; }
		[Unique.Lib.NPoco.Column("Fiscal_Month"), Unique.Utilities.DTO.Reflection.ColumnAttribute("Fiscal_Month")] 
		public byte FiscalMonth { get; set; }
		/// <summary>
		/// Both billing-period dates are non-nullable DateTime, so this type cannot hold a row with
		/// a NULL date.
		/// </summary>
		[Unique.Lib.NPoco.Column("Billing_Period_Start_Date"), Unique.Utilities.DTO.Reflection.ColumnAttribute("Billing_Period_Start_Date")] 
		public System.DateTime BillingPeriodStartDate { get; set; }
		[Unique.Lib.NPoco.Column("Billing_Period_End_Date"), Unique.Utilities.DTO.Reflection.ColumnAttribute("Billing_Period_End_Date")] 
		public System.DateTime BillingPeriodEndDate { get; set; }
		[Unique.Lib.NPoco.Column("Equipment_or_Service_Name"), Unique.Utilities.DTO.Reflection.ColumnAttribute("Equipment_or_Service_Name")] 
		public string EquipmentorServiceName { get; set; }
		[Unique.Lib.NPoco.Column("Organization_Path"), Unique.Utilities.DTO.Reflection.ColumnAttribute("Organization_Path")] 
		public string OrganizationPath { get; set; }
		/// <summary>
		/// In this type the one-time charge is a nullable decimal, the same type as the recurring
		/// charge and the quantity.
		/// </summary>
		[Unique.Lib.NPoco.Column("Total_One_Time_Charge"), Unique.Utilities.DTO.Reflection.ColumnAttribute("Total_One_Time_Charge")] 
		public decimal? TotalOneTimeCharge { get; set; }
		[Unique.Lib.NPoco.Column("Total_Recurring_Charge"), Unique.Utilities.DTO.Reflection.ColumnAttribute("Total_Recurring_Charge")] 
		public decimal? TotalRecurringCharge { get; set; }
		[Unique.Lib.NPoco.Column("Total_Quantity"), Unique.Utilities.DTO.Reflection.ColumnAttribute("Total_Quantity")] 
		public decimal? TotalQuantity { get; set; }
		/// <summary>
		/// The clone is shallow, but every member is a value type or an immutable string, so the
		/// copy and the original can be edited apart.
		/// </summary>
		public DTOBasic Copy() {
			return (DTOBasic) this.MemberwiseClone();
		}
	}
	/// <summary>
	/// This type only fixes the generic argument; any filtering or loading it offers comes from
	/// CommonQuery.
	/// </summary>
	public class Query: Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic> {
	}
}
