/*
 * Maps one row linking a preventive maintenance job to an account: three Guid columns, each tagged
 * for both the unqualified attributes and NPoco.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.Table.PreventiveMaintenanceJobAccountAssoc
{
	[TableOrView("PreventiveMaintenanceJobAccountAssoc")]
	[NPoco.TableName("PreventiveMaintenanceJobAccountAssoc")]
	[NPoco.PrimaryKey("GUID")]
	[NPoco.ExplicitColumns]
	[Serializable]
	public class DTOBasic : IDTOBase, GUIDField
	{
		[PrimaryKey]
		[Column("GUID")]
		[NPoco.Column("GUID")]
		public Guid GUID { get; set; }


		[Column("PreventiveMaintenanceJobGUID")]
		[NPoco.Column("PreventiveMaintenanceJobGUID")]
		public Guid PreventiveMaintenanceJobGUID { get; set; }


		[Column("AccountGuid")]
		[NPoco.Column("AccountGuid")]
		public Guid AccountGuid { get; set; }
		/// <summary>
		/// All fields are Guids, so this shallow clone is a fully independent copy.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)MemberwiseClone();
		}

	}
}
