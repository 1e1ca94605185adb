using System;

using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.PortalCurrentChargesTotal
{
	/// <summary>
	/// Row shape of PortalCurrentChargesTotal. NPoco maps only the two properties marked Column.
	/// </summary>
	[Serializable]
	[TableOrViewAttribute("PortalCurrentChargesTotal")]
	[TableName("PortalCurrentChargesTotal")]
	[ExplicitColumns]
	public class DTOBasic: IDTOBase
	{
		[Column("BilledHistoryGUID")]
		[ColumnAttribute("BilledHistoryGUID")]
		public Guid BilledHistoryGUID { get; set; }

		[Column("Total_Charges")]
		[ColumnAttribute("Total_Charges")]
		public decimal? TotalCharges { get; set; }

		/// <summary>
		/// Shallow copy. Both properties are value types, so the copy is independent of the
		/// original.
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
