/*
 * Maps a DeleteRefItem row, keyed by GUID, to a class carrying attributes for both the reflection
 * layer and NPoco. Besides its plain columns it holds a VersionStamp that NPoco treats as a
 * row-version column.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.DeleteRefItem {

	[Serializable]
	[TableOrView("DeleteRefItem")]
	[Unique.Lib.NPoco.TableName("DeleteRefItem"), Unique.Lib.NPoco.PrimaryKey("GUID"), ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField {

		[Unique.Utilities.DTO.Reflection.PrimaryKey, Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("DeleteRefGUID")]
		[Unique.Lib.NPoco.Column("DeleteRefGUID")]
		public Guid DeleteRefGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("RecordGUID")]
		[Unique.Lib.NPoco.Column("RecordGUID")]
		public Guid RecordGUID { get; set; }

		/// <summary>
		/// Nullable; the row may have no association.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("AssociationGUID")]
		[Unique.Lib.NPoco.Column("AssociationGUID")]
		public Guid? AssociationGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("TableName")]
		[Unique.Lib.NPoco.Column("TableName")]
		public string TableName { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("DeleteSource")]
		[Unique.Lib.NPoco.Column("DeleteSource")]
		public byte DeleteSource { get; set; }

		/// <summary>
		/// Marked NotUpdateable for the reflection layer and as a RowVersion version column for
		/// NPoco, unlike every other property here, which is a plain Column.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("VersionStamp"), NotUpdateable]
		[Unique.Lib.NPoco.VersionColumn("VersionStamp", Unique.Lib.NPoco.VersionColumnType.RowVersion)]
		public long VersionStamp { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Disconnect")]
		[Unique.Lib.NPoco.Column("Disconnect")]
		public bool Disconnect { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("FieldToDisconnect")]
		[Unique.Lib.NPoco.Column("FieldToDisconnect")]
		public string FieldToDisconnect { get; set; }

		/// <summary>
		/// Shallow copy; VersionStamp is copied too, so the copy carries the same version as the
		/// original.
		/// </summary>
		public DTOBasic Copy() {
			return (DTOBasic) MemberwiseClone();
		}

	}
}
