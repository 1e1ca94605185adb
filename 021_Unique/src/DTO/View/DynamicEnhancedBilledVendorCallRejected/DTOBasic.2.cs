using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities.Data;

namespace Unique.DTO.View.DynamicEnhancedBilledVendorCallRejected {
	/// <summary>
	/// Maps rows of the DynamicEnhancedBilledVendorCallRejected view. ExplicitColumns makes NPoco
	/// map only properties marked Column. The view name is a literal repeated in both class
	/// attributes, so change both together.
	/// </summary>
	[Serializable]
	[TableOrViewAttribute("DynamicEnhancedBilledVendorCallRejected")]
	[TableName("DynamicEnhancedBilledVendorCallRejected")]
	[ExplicitColumns]
	public class DTOBasic: IDTOBase
	{

		#region Schema column to property map

		[Column("BillingAccountGUID")]
      [ColumnAttribute("BillingAccountGUID")]
		public System.Guid? BillingAccountGUID { get; set; }

		[Column("Item_Number_or_Name")]
      [ColumnAttribute("Item_Number_or_Name")]
		public string ItemNumberorName { get; set; }

		[Column("Fiscal_Year_Name")]
      [ColumnAttribute("Fiscal_Year_Name")]
		public string FiscalYearName { get; set; }

		[Column("Billing_Start_Date")]
      [ColumnAttribute("Billing_Start_Date")]
		public System.DateTime BillingStartDate { get; set; }

		[Column("Billing_End_Date")]
      [ColumnAttribute("Billing_End_Date")]
		public System.DateTime BillingEndDate { get; set; }

		[Column("Total_Calls")]
      [ColumnAttribute("Total_Calls")]
		public int? TotalCalls { get; set; }

		[Column("Total_Cost")]
      [ColumnAttribute("Total_Cost")]
		public decimal? TotalCost { get; set; }
		#endregion Schema column to property map

		/// <summary>
		/// Shallow copy. Every member is a value, a nullable value or an immutable string, so the
		/// copy shares nothing mutable with the original.
		/// </summary>
		public DTOBasic Copy() {
			return (DTOBasic) this.MemberwiseClone();
		}
	} //End Of Class DTOBasic

}
