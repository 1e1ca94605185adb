/*
 * Describes one row of the BillSummaryOfRecurringCharges database object and how that row maps to
 * columns. SchemaDef holds the column names as constants, and SchemaName returns the same names
 * from instance methods, either bare or prefixed with the object name. DTOBasic carries one row
 * and maps each property to its column through two column attributes per property. Query adds
 * nothing of its own and only binds the shared CommonQuery base to DTOBasic. The column names are
 * written out as separate literals in all three classes, so renaming a column means editing every
 * copy.
 */
using System;
using Unique.CoreBase;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.BillSummaryOfRecurringCharges {
	/// <summary>
	/// These values are C# const fields, so the compiler bakes them into any calling assembly. If a
	/// value changes, every assembly that uses it must be rebuilt.
	/// </summary>
	public class SchemaDef {
		public const string TableOrViewName = "BillSummaryOfRecurringCharges";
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
	/// The class keeps no state, so any instance gives the same answers. Each Fn method starts from
	/// the bare column name and swaps in a fully written-out qualified literal when
	/// includeTableName is true. For example, FnFiscalYear() returns "Fiscal_Year" and
	/// FnFiscalYear(true) returns "BillSummaryOfRecurringCharges.Fiscal_Year". The prefix is not
	/// built from TableOrViewName(), so renaming the object means editing each literal.
	/// </summary>
	public class SchemaName {
		public string TableOrViewName() {
			return "BillSummaryOfRecurringCharges";
		}
		public string FnTotalBills(bool includeTableName = false) {
			var fdName = "Total_Bills";
			if (includeTableName) {
				fdName = "BillSummaryOfRecurringCharges.Total_Bills";
			}
			return fdName;
		}
		public string FnFiscalYear(bool includeTableName = false) {
			var fdName = "Fiscal_Year";
			if (includeTableName) {
				fdName = "BillSummaryOfRecurringCharges.Fiscal_Year";
			}
			return fdName;
		}
		public string FnFiscalMonth(bool includeTableName = false) {
			var fdName = "Fiscal_Month";
			if (includeTableName) {
				fdName = "BillSummaryOfRecurringCharges.Fiscal_Month";
			}
			return fdName;
		}
		public string FnBillingPeriodStartDate(bool includeTableName = false) {
			var fdName = "Billing_Period_Start_Date";
			if (includeTableName) {
				fdName = "BillSummaryOfRecurringCharges.Billing_Period_Start_Date";
			}
			return fdName;
		}
		public string FnBillingPeriodEndDate(bool includeTableName = false) {
			var fdName = "Billing_Period_End_Date";
			if (includeTableName) {
				fdName = "BillSummaryOfRecurringCharges.Billing_Period_End_Date";
			}
			return fdName;
		}
		public string FnEquipmentorServiceName(bool includeTableName = false) {
			var fdName = "Equipment_or_Service_Name";
			if (includeTableName) {
				fdName = "BillSummaryOfRecurringCharges.Equipment_or_Service_Name";
			}
			return fdName;
		}
		public string FnOrganizationPath(bool includeTableName = false) {
			var fdName = "Organization_Path";
			if (includeTableName) {
				fdName = "BillSummaryOfRecurringCharges.Organization_Path";
			}
			return fdName;
		}
		public string FnTotalOneTimeCharge(bool includeTableName = false) {
			var fdName = "Total_One_Time_Charge";
			if (includeTableName) {
				fdName = "BillSummaryOfRecurringCharges.Total_One_Time_Charge";
			}
			return fdName;
		}
		public string FnTotalRecurringCharge(bool includeTableName = false) {
			var fdName = "Total_Recurring_Charge";
			if (includeTableName) {
				fdName = "BillSummaryOfRecurringCharges.Total_Recurring_Charge";
			}
			return fdName;
		}
		public string FnTotalQuantity(bool includeTableName = false) {
			var fdName = "Total_Quantity";
			if (includeTableName) {
				fdName = "BillSummaryOfRecurringCharges.Total_Quantity";
			}
			return fdName;
		}
	}
	/// <summary>
	/// The TableOrView and TableName attributes both carry the object name and must stay equal.
	/// ExplicitColumns, as in NPoco, limits mapping to the properties marked with a Column
	/// attribute.
	/// </summary>
	[System.Serializable, TableOrView("BillSummaryOfRecurringCharges"), TableName("BillSummaryOfRecurringCharges"), ExplicitColumns] 
	public class DTOBasic: Unique.CoreBase.DTO.IDTOBase {
		[Unique.Lib.NPoco.Column("Total_Bills"), Unique.Utilities.DTO.Reflection.ColumnAttribute("Total_Bills")] 
		public int? TotalBills { get; set; }
		[Unique.Lib.NPoco.Column("Fiscal_Year"), Unique.Utilities.DTO.Reflection.ColumnAttribute("Fiscal_Year")] 
		public string FiscalYear { get; set; }
		/// <summary>
		/// This property is a non-nullable byte, so the row can only hold values from 0 to 255 and
		/// has no slot for NULL.
		/// </summary>
		[Unique.Lib.NPoco.Column("Fiscal_Month"), Unique.Utilities.DTO.Reflection.ColumnAttribute("Fiscal_Month")] 
		public byte FiscalMonth { get; set; }
		[Unique.Lib.NPoco.Column("Billing_Period_Start_Date"), Unique.Utilities.DTO.Reflection.ColumnAttribute("Billing_Period_Start_Date")] 
		public System.DateTime BillingPeriodStartDate { get; set; }
		[Unique.Lib.NPoco.Column("Billing_Period_End_Date"), Unique.Utilities.DTO.Reflection.ColumnAttribute("Billing_Period_End_Date")] 
		public System.DateTime BillingPeriodEndDate { get; set; }
		[Unique.Lib.NPoco.Column("Equipment_or_Service_Name"), Unique.Utilities.DTO.Reflection.ColumnAttribute("Equipment_or_Service_Name")] 
		public string EquipmentorServiceName { get; set; }
		[Unique.Lib.NPoco.Column("Organization_Path"), Unique.Utilities.DTO.Reflection.ColumnAttribute("Organization_Path")] 
		public string OrganizationPath { get; set; }
		/// <summary>
		/// Unlike the other totals, which are nullable decimals, this one is a non-nullable int.
		/// </summary>
		[Unique.Lib.NPoco.Column("Total_One_Time_Charge"), Unique.Utilities.DTO.Reflection.ColumnAttribute("Total_One_Time_Charge")] 
		public int TotalOneTimeCharge { get; set; }
		[Unique.Lib.NPoco.Column("Total_Recurring_Charge"), Unique.Utilities.DTO.Reflection.ColumnAttribute("Total_Recurring_Charge")] 
		public decimal? TotalRecurringCharge { get; set; }
		[Unique.Lib.NPoco.Column("Total_Quantity"), Unique.Utilities.DTO.Reflection.ColumnAttribute("Total_Quantity")] 
		public decimal? TotalQuantity { get; set; }
		/// <summary>
		/// MemberwiseClone makes a shallow copy. Every property here is a value type or a string,
		/// so editing the copy never changes the original.
		/// </summary>
		public DTOBasic Copy() {
			return (DTOBasic) this.MemberwiseClone();
		}
	}
	/// <summary>
	/// The class has no body, so all query behaviour comes from CommonQuery closed over this file's
	/// DTOBasic.
	/// </summary>
	public class Query: Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic> {
	}
}
