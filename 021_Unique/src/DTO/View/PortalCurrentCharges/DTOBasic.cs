/*
 * Maps rows of the PortalCurrentCharges view, a BilledHistoryGUID with three charge totals, onto
 * DTOBasic. It uses paired NPoco and reflection Column attributes whose names match SchemaDef, and
 * Query is an empty CommonQuery subclass.
 */
using System;

using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.PortalCurrentCharges
{
	[Serializable]
	[TableOrViewAttribute("PortalCurrentCharges")]
	[TableName("PortalCurrentCharges")]
	[ExplicitColumns]
	public class DTOBasic: IDTOBase
	{
		[Unique.Lib.NPoco.Column("BilledHistoryGUID")]
		[Unique.Utilities.DTO.Reflection.Column("BilledHistoryGUID")]
		public Guid BilledHistoryGUID { get; set; }

		/// <summary>
		/// Unlike the same columns in PortalConsolidatedCharges, these totals are non-nullable
		/// decimals and cannot represent a NULL column value.
		/// </summary>
		[Unique.Lib.NPoco.Column("Total_OneTime_Charge")]
		[Unique.Utilities.DTO.Reflection.Column("Total_OneTime_Charge")]
		public decimal TotalOneTimeCharge { get; set; }

		[Unique.Lib.NPoco.Column("Total_Recurring_Charge")]
		[Unique.Utilities.DTO.Reflection.Column("Total_Recurring_Charge")]
		public decimal TotalRecurringCharge { get; set; }

		[Unique.Lib.NPoco.Column("Total_Call_Charge")]
		[Unique.Utilities.DTO.Reflection.Column("Total_Call_Charge")]
		public decimal TotalCallCharge { get; set; }
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}
	
	public class Query : CommonQuery<DTOBasic>
	{
	}
}
