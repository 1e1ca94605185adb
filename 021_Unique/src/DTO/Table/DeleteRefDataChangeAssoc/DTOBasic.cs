/*
 * Maps a DeleteRefDataChangeAssoc row whose key is the pair DeleteRefGUID and
 * SystemDataChangeGUID; with no single GUID column it does not implement GUIDField.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.DeleteRefDataChangeAssoc {

	/// <summary>
	/// NPoco takes the composite key as one comma-separated string, while the reflection layer
	/// marks each key property separately.
	/// </summary>
	[Serializable]
	[TableOrView("DeleteRefDataChangeAssoc")]
	[Unique.Lib.NPoco.TableName("DeleteRefDataChangeAssoc"), Unique.Lib.NPoco.PrimaryKey("DeleteRefGUID,SystemDataChangeGUID"), ExplicitColumns]
	public class DTOBasic : IDTOBase {

		[Unique.Utilities.DTO.Reflection.PrimaryKey, Unique.Utilities.DTO.Reflection.Column("DeleteRefGUID")]
		[Unique.Lib.NPoco.Column("DeleteRefGUID")]
		public Guid DeleteRefGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.PrimaryKey, Unique.Utilities.DTO.Reflection.Column("SystemDataChangeGUID")]
		[Unique.Lib.NPoco.Column("SystemDataChangeGUID")]
		public Guid SystemDataChangeGUID { get; set; }

		public DTOBasic Copy() {
			return (DTOBasic) MemberwiseClone();
		}

	}
}
