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
	[PrimaryKey(nameof(GUID))]
	[ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
		/// <summary>
		/// GUID is the sole primary key. MetadataKey and SubKey are plain columns despite their
		/// names.
		/// </summary>
		[PrimaryKey]
		[Column(nameof(GUID))]
		[ColumnAttribute(nameof(GUID))]
		public Guid GUID { get; set; }

		[Column(nameof(MetadataKey))]
		[ColumnAttribute(nameof(MetadataKey))]
		public string MetadataKey { get; set; }

		[Column(nameof(UserGuid))]
		[ColumnAttribute(nameof(UserGuid))]
		public Guid UserGuid { get; set; }

		[Column(nameof(SubKey))]
		[ColumnAttribute(nameof(SubKey))]
		public string SubKey { get; set; }

		/// <summary>
		/// Shallow copy: both string references are shared with the source.
		/// </summary>
		public DTOBasic Copy() {
            return (DTOBasic)MemberwiseClone();
        }
    } // DTOBasic
} // namespace
