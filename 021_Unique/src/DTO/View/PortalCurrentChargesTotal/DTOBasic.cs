/*
 * Maps rows of the PortalCurrentChargesTotal view, a BilledHistoryGUID and its Total_Charges, onto
 * DTOBasic through NPoco and reflection Column attributes. Query is an empty CommonQuery subclass.
 */
using System;

using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.PortalCurrentChargesTotal
{
	[Serializable]
	[TableOrViewAttribute("PortalCurrentChargesTotal")]
	[TableName("PortalCurrentChargesTotal")]
	[ExplicitColumns]
	public class DTOBasic: IDTOBase
	{
		[Unique.Lib.NPoco.Column("BilledHistoryGUID")]
		[Unique.Utilities.DTO.Reflection.Column("BilledHistoryGUID")]
		public Guid BilledHistoryGUID { get; set; }

		/// <summary>
		/// This column is nullable here, though the three charge columns of PortalCurrentCharges
		/// are not.
		/// </summary>
		[Unique.Lib.NPoco.Column("Total_Charges")]
		[Unique.Utilities.DTO.Reflection.Column("Total_Charges")]
		public decimal? TotalCharges { get; set; }

		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}
	
	public class Query : CommonQuery<DTOBasic>
	{
	}
}
