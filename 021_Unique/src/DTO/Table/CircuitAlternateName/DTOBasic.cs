/*
 * Row type for CircuitAlternateName. Unlike the tables keyed on GUID, its key is the pair
 * Alternate_Name and CircuitGUID, and GUID is an ordinary column.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.CircuitAlternateName
{
    ///<summary>
    ///Table DAO : <c>CircuitAlternateName</c>
    ///</summary>
    [Serializable]
	[TableOrView(nameof(CircuitAlternateName))]
	[TableName(nameof(CircuitAlternateName))]
	[Unique.Lib.NPoco.PrimaryKey("Alternate_Name"+","+nameof(CircuitGUID))]
	[ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
		/// <summary>
		/// GUID carries no PrimaryKey attribute here and is absent from the NPoco key string, so it
		/// is not part of either mapping's key.
		/// </summary>
		[Unique.Lib.NPoco.Column(nameof(GUID))]
		[Unique.Utilities.DTO.Reflection.Column(nameof(GUID))]
		public Guid GUID { get; set; }

		/// <summary>
		/// CircuitGUID and Alternate_Name together form the composite key; the NPoco string lists
		/// Alternate_Name first.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Lib.NPoco.Column(nameof(CircuitGUID))]
		[Unique.Utilities.DTO.Reflection.Column(nameof(CircuitGUID))]
		public Guid CircuitGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Lib.NPoco.Column("Alternate_Name")]
		[Unique.Utilities.DTO.Reflection.Column("Alternate_Name")]
		public string AlternateName { get; set; }

		[Unique.Lib.NPoco.Column(nameof(Description))]
		[Unique.Utilities.DTO.Reflection.Column(nameof(Description))]
		public string Description { get; set; }

		public DTOBasic Copy() {
            return (DTOBasic)MemberwiseClone();
        }
    } // DTOBasic
} // namespace
