using System;

using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.PortalConsolidatedBillDate
{
	/// <summary>
	/// Row shape of PortalConsolidatedBillDate. BilledHistoryGUID, BillingAccountGUID and both
	/// dates are non-nullable, while SubscriberGUID and TCOGuid may be null.
	/// </summary>
	[Serializable]
	[TableOrViewAttribute("PortalConsolidatedBillDate")]
	[TableName("PortalConsolidatedBillDate")]
	[ExplicitColumns]
	public class DTOBasic: IDTOBase
	{
		[Column("SubscriberGUID")]
		[ColumnAttribute("SubscriberGUID")]
		public Guid? SubscriberGUID { get; set; }

		[Column("TCOGuid")]
		[ColumnAttribute("TCOGuid")]
		public Guid? TCOGuid { get; set; }

		[Column("BilledHistoryGUID")]
		[ColumnAttribute("BilledHistoryGUID")]
		public Guid BilledHistoryGUID { get; set; }

		[Column("BillingAccountGUID")]
		[ColumnAttribute("BillingAccountGUID")]
		public Guid BillingAccountGUID { get; set; }

		[Column("Bill_From_Date")]
		[ColumnAttribute("Bill_From_Date")]
		public DateTime BillFromDate { get; set; }

		[Column("Bill_To_Date")]
		[ColumnAttribute("Bill_To_Date")]
		public DateTime BillToDate { get; set; }

		/// <summary>
		/// A string, not a date. Any date logic should use BillFromDate and BillToDate.
		/// </summary>
		[Column("BillingPeriod")]
		[ColumnAttribute("BillingPeriod")]
		public string BillingPeriod { get; set; }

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
