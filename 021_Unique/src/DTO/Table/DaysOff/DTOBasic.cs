/*
 * Maps a DaysOff row to a class; each property carries matching column attributes for both the
 * reflection layer and NPoco.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.DaysOff {

	[Serializable]
	[TableOrView("DaysOff")]
	[Unique.Lib.NPoco.TableName("DaysOff"), Unique.Lib.NPoco.PrimaryKey("GUID"), ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField {

		[Unique.Utilities.DTO.Reflection.PrimaryKey, Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("DayOff")]
		[Unique.Lib.NPoco.Column("DayOff")]
		public string DayOff { get; set; }

		/// <summary>
		/// Shallow copy; the only fields are a Guid and a string, so nothing mutable is shared.
		/// </summary>
		public DTOBasic Copy() {
			return (DTOBasic) MemberwiseClone();
		}

	}
}
