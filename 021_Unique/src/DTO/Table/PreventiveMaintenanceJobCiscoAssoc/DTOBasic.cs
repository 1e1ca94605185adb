/*
 * Maps one row linking a preventive maintenance job to a Cisco record: three Guid columns, each
 * tagged for both the unqualified attributes and NPoco.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.Table.PreventiveMaintenanceJobCiscoAssoc
{
	[TableOrView("PreventiveMaintenanceJobCiscoAssoc")]
	[NPoco.TableName("PreventiveMaintenanceJobCiscoAssoc")]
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


		[Column("CiscoGuid")]
		[NPoco.Column("CiscoGuid")]
		public Guid CiscoGuid { get; set; }
		/// <summary>
		/// All fields are Guids, so this shallow clone is a fully independent copy.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)MemberwiseClone();
		}

	}
}
