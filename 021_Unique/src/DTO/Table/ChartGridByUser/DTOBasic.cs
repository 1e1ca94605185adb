/*
 * Row type for ChartGridByUser, keyed on GUID and holding UserGUID and a ChartGrid string. NPoco
 * and Unique.Utilities.DTO.Reflection attributes map each property to a same-named column.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.ChartGridByUser
{
    ///<summary>
    ///Table DAO : <c>ChartGridByUser</c>
    ///</summary>
    [Serializable]
	[TableOrView(nameof(ChartGridByUser))]
	[TableName(nameof(ChartGridByUser))]
	[Unique.Lib.NPoco.PrimaryKey(nameof(GUID))]
	[ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Lib.NPoco.Column(nameof(GUID))]
		[Unique.Utilities.DTO.Reflection.Column(nameof(GUID))]
		public Guid GUID { get; set; }

		[Unique.Lib.NPoco.Column(nameof(UserGUID))]
		[Unique.Utilities.DTO.Reflection.Column(nameof(UserGUID))]
		public Guid UserGUID { get; set; }

		/// <summary>
		/// Plain string column; nothing here limits its length or content.
		/// </summary>
		[Unique.Lib.NPoco.Column(nameof(ChartGrid))]
		[Unique.Utilities.DTO.Reflection.Column(nameof(ChartGrid))]
		public string ChartGrid { get; set; }

		/// <summary>
		/// Shallow copy via MemberwiseClone.
		/// </summary>
		public DTOBasic Copy() {
            return (DTOBasic)MemberwiseClone();
        }
    } // DTOBasic
} // namespace
