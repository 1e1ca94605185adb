/*
 * Maps rows of the PortalConsolidatedBillDate view onto DTOBasic. Each property carries an NPoco
 * Column and a reflection Column naming the view column, and that name also appears as a SchemaDef
 * constant. Query is an empty CommonQuery subclass for this type.
 */
using System;

using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.PortalConsolidatedBillDate
{
	[Serializable]
	[TableOrViewAttribute("PortalConsolidatedBillDate")]
	[TableName("PortalConsolidatedBillDate")]
	[ExplicitColumns]
	public class DTOBasic: IDTOBase
	{
		/// <summary>
		/// SubscriberGUID and TCOGuid are nullable here, while BilledHistoryGUID and
		/// BillingAccountGUID are not, so those two cannot hold a database NULL.
		/// </summary>
		[Unique.Lib.NPoco.Column("SubscriberGUID")]
		[Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")]
		public Guid? SubscriberGUID { get; set; }

		[Unique.Lib.NPoco.Column("TCOGuid")]
		[Unique.Utilities.DTO.Reflection.Column("TCOGuid")]
		public Guid? TCOGuid { get; set; }

		[Unique.Lib.NPoco.Column("BilledHistoryGUID")]
		[Unique.Utilities.DTO.Reflection.Column("BilledHistoryGUID")]
		public Guid BilledHistoryGUID { get; set; }

		[Unique.Lib.NPoco.Column("BillingAccountGUID")]
		[Unique.Utilities.DTO.Reflection.Column("BillingAccountGUID")]
		public Guid BillingAccountGUID { get; set; }

		[Unique.Lib.NPoco.Column("Bill_From_Date")]
		[Unique.Utilities.DTO.Reflection.Column("Bill_From_Date")]
		public DateTime BillFromDate { get; set; }

		[Unique.Lib.NPoco.Column("Bill_To_Date")]
		[Unique.Utilities.DTO.Reflection.Column("Bill_To_Date")]
		public DateTime BillToDate { get; set; }

		[Unique.Lib.NPoco.Column("BillingPeriod")]
		[Unique.Utilities.DTO.Reflection.Column("BillingPeriod")]
		public string BillingPeriod { get; set; }

		public DTOBasic Copy()
		{
			// Shallow copy; no property is a mutable reference, so the copy and the original share
			// no state.
			return (DTOBasic)this.MemberwiseClone();
		}
	}
	
	public class Query : CommonQuery<DTOBasic>
	{
	}
}
