/*
 * Row type for ChartDetailByUser, keyed on GUID alone. Every column name equals its property name,
 * so each attribute passes nameof.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.ChartDetailByUser
{
    ///<summary>
    ///Table DAO : <c>ChartDetailByUser</c>
    ///</summary>
    [Serializable]
	[TableOrView(nameof(ChartDetailByUser))]
	[TableName(nameof(ChartDetailByUser))]
	[Unique.Lib.NPoco.PrimaryKey(nameof(GUID))]
	[ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Lib.NPoco.Column(nameof(GUID))]
		[Unique.Utilities.DTO.Reflection.Column(nameof(GUID))]
		public Guid GUID { get; set; }

		[Unique.Lib.NPoco.Column(nameof(MetadataKey))]
		[Unique.Utilities.DTO.Reflection.Column(nameof(MetadataKey))]
		public string MetadataKey { get; set; }

		/// <summary>
		/// Non-nullable Guid; an instance whose UserGuid is never set holds Guid.Empty.
		/// </summary>
		[Unique.Lib.NPoco.Column(nameof(UserGuid))]
		[Unique.Utilities.DTO.Reflection.Column(nameof(UserGuid))]
		public Guid UserGuid { get; set; }

		[Unique.Lib.NPoco.Column(nameof(SubKey))]
		[Unique.Utilities.DTO.Reflection.Column(nameof(SubKey))]
		public string SubKey { get; set; }

		/// <summary>
		/// Returns a shallow copy made by MemberwiseClone. Edits to the copy leave the original
		/// untouched, since every property is a value or a string.
		/// </summary>
		public DTOBasic Copy() {
            return (DTOBasic)MemberwiseClone();
        }
    } // DTOBasic
} // namespace
