/*
 * Maps one FundingDocument row keyed by GUID that carries a BillingAccountFundingGUID column. It
 * implements GUIDField alongside IDTOBase and mirrors each column in both project and NPoco
 * attributes.
 */
using System;
using NPoco = Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.FundingDocument
{
	[Serializable]
	[TableOrView("FundingDocument")]
	[NPoco.TableName("FundingDocument")]
	[NPoco.PrimaryKey("GUID")]
	[NPoco.ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{

		[PrimaryKey]
		[Column("GUID")]
		[NPoco.Column("GUID")]
		public Guid GUID { get; set; }

		[Column("BillingAccountFundingGUID")]
		[NPoco.Column("BillingAccountFundingGUID")]
		public Guid BillingAccountFundingGUID { get; set; }

	/// <summary>
	/// Copies both Guid values.
	/// </summary>
	public DTOBasic Copy() { return (DTOBasic)MemberwiseClone(); }

	}

}
