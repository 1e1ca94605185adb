/*
 * Maps each row of the DynamicEnhancedBilledVendorCallRejected table or view onto a serializable
 * object. Each property carries two column attributes naming the same database column: one is read
 * by the NPoco mapper and the other by the reflection utility. The column names are written here
 * as string literals rather than SchemaDef constants. A renamed column must therefore be edited in
 * both attributes and in Schema.cs.
 */
using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.DynamicEnhancedBilledVendorCallRejected {
	[Serializable]
	[TableOrViewAttribute("DynamicEnhancedBilledVendorCallRejected")]
	[TableName("DynamicEnhancedBilledVendorCallRejected")]
	[ExplicitColumns]
	public class DTOBasic: IDTOBase
	{

		#region Schema column to property map

		[Unique.Lib.NPoco.Column("BillingAccountGUID")]
      [Unique.Utilities.DTO.Reflection.Column("BillingAccountGUID")]
		public System.Guid? BillingAccountGUID { get; set; }

		[Unique.Lib.NPoco.Column("Item_Number_or_Name")]
      [Unique.Utilities.DTO.Reflection.Column("Item_Number_or_Name")]
		public string ItemNumberorName { get; set; }

		[Unique.Lib.NPoco.Column("Fiscal_Year_Name")]
      [Unique.Utilities.DTO.Reflection.Column("Fiscal_Year_Name")]
		public string FiscalYearName { get; set; }

		/// <summary>
		/// Both date columns are non-nullable, unlike the other value-type columns, so they always
		/// hold a date. An instance not filled from a row reads DateTime.MinValue.
		/// </summary>
		[Unique.Lib.NPoco.Column("Billing_Start_Date")]
      [Unique.Utilities.DTO.Reflection.Column("Billing_Start_Date")]
		public System.DateTime BillingStartDate { get; set; }

		[Unique.Lib.NPoco.Column("Billing_End_Date")]
      [Unique.Utilities.DTO.Reflection.Column("Billing_End_Date")]
		public System.DateTime BillingEndDate { get; set; }

		[Unique.Lib.NPoco.Column("Total_Calls")]
      [Unique.Utilities.DTO.Reflection.Column("Total_Calls")]
		public int? TotalCalls { get; set; }

		[Unique.Lib.NPoco.Column("Total_Cost")]
      [Unique.Utilities.DTO.Reflection.Column("Total_Cost")]
		public decimal? TotalCost { get; set; }
		#endregion Schema column to property map

		/// <summary>
		/// MemberwiseClone gives a shallow copy. Every property is a value type or an immutable
		/// string, so changing the copy never alters the original.
		/// </summary>
		public DTOBasic Copy() {
			return (DTOBasic) this.MemberwiseClone();
		}
	} //End Of Class DTOBasic

}
