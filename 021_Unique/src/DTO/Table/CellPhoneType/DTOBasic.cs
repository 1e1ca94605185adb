/*
 * Row type for the CellPhoneType table, keyed on GUID and mapped through parallel NPoco and
 * Unique.Utilities.DTO.Reflection attributes.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.CellPhoneType
{
    ///<summary>
    ///Table DAO : <c>CellPhoneType</c>
    ///</summary>
    [Serializable]
	[TableOrView(nameof(CellPhoneType))]
	[TableName(nameof(CellPhoneType))]
	[Unique.Lib.NPoco.PrimaryKey(nameof(GUID))]
	[ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Lib.NPoco.Column(nameof(GUID))]
		[Unique.Utilities.DTO.Reflection.Column(nameof(GUID))]
		public Guid GUID { get; set; }

		/// <summary>
		/// The C# property CellPhoneType maps to the database column Cell_Phone_Type; the
		/// attributes carry that mapping.
		/// </summary>
		[Unique.Lib.NPoco.Column("Cell_Phone_Type")]
		[Unique.Utilities.DTO.Reflection.Column("Cell_Phone_Type")]
		public string CellPhoneType { get; set; }

		/// <summary>
		/// Shallow copy via MemberwiseClone.
		/// </summary>
		public DTOBasic Copy() {
            return (DTOBasic)MemberwiseClone();
        }
    } // DTOBasic
} // namespace
