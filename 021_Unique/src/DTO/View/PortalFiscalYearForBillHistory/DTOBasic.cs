/*
 * Maps a row of the PortalFiscalYearForBilledHistory view, a fiscal year paired with a subscriber
 * key, for NPoco and the reflection helpers. The view name says Billed while the namespace says
 * Bill.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.PortalFiscalYearForBillHistory
{
	#region ========== class [PortalFiscalYearForBillHistory] ==========
	[Serializable]
	[TableOrView("PortalFiscalYearForBilledHistory")]
	[TableName("PortalFiscalYearForBilledHistory")]
	[ExplicitColumns]
	public class DTOBasic: IDTOBase
	{
		#region ========== Fields ==========
		/// <summary>
		/// The fiscal year is kept as a string, so sorting these values in code is textual.
		/// </summary>
		[Unique.Lib.NPoco.Column("Fiscal_Year")]
		[Utilities.DTO.Reflection.Column("Fiscal_Year")]
		public string FiscalYear { get; set; }
		
		[Unique.Lib.NPoco.Column("SubscriberGUID")]
		[Utilities.DTO.Reflection.Column("SubscriberGUID")]
		public Guid SubscriberGUID { get; set; }
		
		#endregion
		
		#region ========== Methods ==========
		/// <summary>
		/// Shallow copy; both properties are value types or strings, so the copy changes
		/// independently.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
		#endregion
	}
	#endregion ========== class [dbo.PortalFiscalYearForBillHistory] End ==========
}
