/*
 * One ConnectionGroupSiteAssoc row: its GUID key plus the connection group and site it links. Both
 * attribute sets map it to identically named columns.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.Table.ConnectionGroupSiteAssoc
{
	[Serializable]
	[TableOrView("ConnectionGroupSiteAssoc")]
	[NPoco.TableName("ConnectionGroupSiteAssoc")]
	[NPoco.PrimaryKey("GUID")]
	[NPoco.ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		[PrimaryKey]
		[Column("GUID")]
		[NPoco.Column("GUID")]
		public System.Guid GUID { get; set; }


		[Column("ConnectionGroupGUID")]
		[NPoco.Column("ConnectionGroupGUID")]
		public System.Guid ConnectionGroupGUID { get; set; }


		[Column("SiteGUID")]
		[NPoco.Column("SiteGUID")]
		public System.Guid SiteGUID { get; set; }
		
		/// <summary>
		/// Shallow copy; with only Guid properties, changes to the copy never reach the original.
		/// </summary>
		public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
	}
}
