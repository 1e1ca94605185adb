using System;

using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.PortalCallTypesForManager
{
	/// <summary>
	/// Row shape of PortalCallTypesForManager. NPoco maps only the properties marked Column.
	/// </summary>
	[Serializable]
	[TableOrViewAttribute("PortalCallTypesForManager")]
	[TableName("PortalCallTypesForManager")]
	[ExplicitColumns]
	public class DTOBasic: IDTOBase
	{
		[Column("BillingAccountGUID")]
		[ColumnAttribute("BillingAccountGUID")]
		public Guid BillingAccountGUID { get; set; }

		/// <summary>
		/// SubscriberGUID is non-nullable here, unlike in PortalConsolidatedCharges and
		/// PortalConsolidatedBillDate, and an unset value reads as Guid.Empty.
		/// </summary>
		[Column("SubscriberGUID")]
		[ColumnAttribute("SubscriberGUID")]
		public Guid SubscriberGUID { get; set; }

		[Column("Bill_From_Date")]
		[ColumnAttribute("Bill_From_Date")]
		public DateTime BillFromDate { get; set; }

		[Column("Bill_To_Date")]
		[ColumnAttribute("Bill_To_Date")]
		public DateTime BillToDate { get; set; }

		/// <summary>
		/// BilledHistoryGUID is nullable here but non-nullable in the other views that carry it.
		/// </summary>
		[Column("BilledHistoryGUID")]
		[ColumnAttribute("BilledHistoryGUID")]
		public Guid? BilledHistoryGUID { get; set; }

		[Column("Call_Type")]
		[ColumnAttribute("Call_Type")]
		public string CallType { get; set; }

		[Column("Total_Duration")]
		[ColumnAttribute("Total_Duration")]
		public double? TotalDuration { get; set; }

		[Column("Total_Cost")]
		[ColumnAttribute("Total_Cost")]
		public decimal? TotalCost { get; set; }

		[Column("Total_Calls")]
		[ColumnAttribute("Total_Calls")]
		public int? TotalCalls { get; set; }

		/// <summary>
		/// Shallow copy. Every property is a value type or a string, so the copy is independent.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}
	
	public class Query : CommonQuery<DTOBasic>
	{
	}
}
