/*
 * Row type for CircuitType, keyed on the Circuit_Type string; GUID is mapped but is not part of
 * the key.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.CircuitType
{
    ///<summary>
    ///Table DAO : <c>CircuitType</c>
    ///</summary>
    [Serializable]
	[TableOrView(nameof(CircuitType))]
	[TableName(nameof(CircuitType))]
	[Unique.Lib.NPoco.PrimaryKey("Circuit_Type")]
	[ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
		[Unique.Lib.NPoco.Column(nameof(GUID))]
		[Unique.Utilities.DTO.Reflection.Column(nameof(GUID))]
		public Guid GUID { get; set; }

		/// <summary>
		/// The property CircuitType maps to the column Circuit_Type, which NPoco's class-level key
		/// also names.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Lib.NPoco.Column("Circuit_Type")]
		[Unique.Utilities.DTO.Reflection.Column("Circuit_Type")]
		public string CircuitType { get; set; }

		/// <summary>
		/// Shallow copy via MemberwiseClone.
		/// </summary>
		public DTOBasic Copy() {
            return (DTOBasic)MemberwiseClone();
        }
    } // DTOBasic
} // namespace
