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
	[PrimaryKey(nameof(GUID))]
	[ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
		/// <summary>
		/// Unlike CircuitType, the key here is GUID, not the type name.
		/// </summary>
		[PrimaryKey]
		[Column(nameof(GUID))]
		[ColumnAttribute(nameof(GUID))]
		public Guid GUID { get; set; }

		/// <summary>
		/// This column string must match SchemaDef.FdCellPhoneType and FnCellPhoneType.
		/// </summary>
		[Column("Cell_Phone_Type")]
		[ColumnAttribute("Cell_Phone_Type")]
		public string CellPhoneType { get; set; }

		public DTOBasic Copy() {
            return (DTOBasic)MemberwiseClone();
        }
    } // DTOBasic
} // namespace
