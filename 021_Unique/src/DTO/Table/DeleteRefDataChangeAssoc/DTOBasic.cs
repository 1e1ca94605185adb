using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities.DTO.Attributes;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.DeleteRefDataChangeAssoc {

	/// <summary>
	/// The row is only its two-part key, with no other data. It has no single GUID, so it does not
	/// implement GUIDField.
	/// </summary>
	[Serializable]
	[TableOrView("DeleteRefDataChangeAssoc")]
	[Unique.Lib.NPoco.TableName("DeleteRefDataChangeAssoc"), PrimaryKey("DeleteRefGUID,SystemDataChangeGUID"), ExplicitColumns]
	public class DTOBasic : IDTOBase {

		[PrimaryKey, Column("DeleteRefGUID")]
		[Unique.Lib.NPoco.Column("DeleteRefGUID")]
		public Guid DeleteRefGUID { get; set; }

		[PrimaryKey, Column("SystemDataChangeGUID")]
		[Unique.Lib.NPoco.Column("SystemDataChangeGUID")]
		public Guid SystemDataChangeGUID { get; set; }

		public DTOBasic Copy() {
			return (DTOBasic) MemberwiseClone();
		}

	}
}
