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
	[PrimaryKey("Alternate_Name"+","+nameof(CircuitGUID))]
	[ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
		/// <summary>
		/// GUID is mapped but is not part of the key. The key is CircuitGUID plus Alternate_Name.
		/// </summary>
		[Column(nameof(GUID))]
		[ColumnAttribute(nameof(GUID))]
		public Guid GUID { get; set; }

		/// <summary>
		/// Both key properties carry [PrimaryKey]. The class attribute lists them comma-separated
		/// and must stay in step.
		/// </summary>
		[PrimaryKey]
		[Column(nameof(CircuitGUID))]
		[ColumnAttribute(nameof(CircuitGUID))]
		public Guid CircuitGUID { get; set; }

		[PrimaryKey]
		[Column("Alternate_Name")]
		[ColumnAttribute("Alternate_Name")]
		public string AlternateName { get; set; }

		[Column(nameof(Description))]
		[ColumnAttribute(nameof(Description))]
		public string Description { get; set; }

		public DTOBasic Copy() {
            return (DTOBasic)MemberwiseClone();
        }
    } // DTOBasic
} // namespace
