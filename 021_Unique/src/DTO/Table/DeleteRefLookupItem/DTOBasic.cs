/*
 * Maps a DeleteRefLookupItem row, keyed by DeleteRefGUID and RecordGUID together, to a class with
 * column attributes for the reflection layer and NPoco.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.DeleteRefLookupItem {

	[Serializable]
	[TableOrView("DeleteRefLookupItem")]
	[Unique.Lib.NPoco.TableName("DeleteRefLookupItem"), Unique.Lib.NPoco.PrimaryKey("DeleteRefGUID,RecordGUID"), ExplicitColumns]
	public class DTOBasic : IDTOBase {

		[Unique.Utilities.DTO.Reflection.PrimaryKey, Unique.Utilities.DTO.Reflection.Column("DeleteRefGUID")]
		[Unique.Lib.NPoco.Column("DeleteRefGUID")]
		public Guid DeleteRefGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.PrimaryKey, Unique.Utilities.DTO.Reflection.Column("RecordGUID")]
		[Unique.Lib.NPoco.Column("RecordGUID")]
		public Guid RecordGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("TableName")]
		[Unique.Lib.NPoco.Column("TableName")]
		public string TableName { get; set; }

		/// <summary>
		/// NotUpdateable for the reflection layer and a RowVersion version column for NPoco.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("VersionStamp"), NotUpdateable]
		[Unique.Lib.NPoco.VersionColumn("VersionStamp", Unique.Lib.NPoco.VersionColumnType.RowVersion)]
		public long VersionStamp { get; set; }

		/// <summary>
		/// Shallow copy that keeps both key values and the VersionStamp of the original.
		/// </summary>
		public DTOBasic Copy() {
			return (DTOBasic) MemberwiseClone();
		}

	}
}
