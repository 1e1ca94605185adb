/*
 * Maps one row of the table to a serializable object keyed on GUID, holding two linked GUIDs and a
 * DeleteOnSyncSuccess flag; each property is bound to its column by one SchemaDef constant shared
 * by both attribute sets.
 */
using Unique.Lib.NPoco;
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.CiscoAlwaysSync
{
	[Serializable()]
	[TableOrView("CiscoAlwaysSync")]
	[TableName("CiscoAlwaysSync")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		#region Table property

		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
		public Guid GUID {get; set;}

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSwitchGuid)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdSwitchGuid)]
		public Guid SwitchGuid {get; set;}

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCucmGuid)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdCucmGuid)]
		public Guid CucmGuid {get; set;}

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDeleteOnSyncSuccess)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdDeleteOnSyncSuccess)]
		public bool DeleteOnSyncSuccess {get; set;}

		#endregion

		#region Method

		/// <summary>
		/// Shallow copy, which is complete here because all four properties are value types.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic) MemberwiseClone();
		}
		#endregion
	}
}
