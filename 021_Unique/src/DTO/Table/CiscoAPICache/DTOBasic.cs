/*
 * Maps one row of the cache table to a serializable object keyed on GUID, holding JSON text and
 * two timestamps; both attribute sets take each column name from the same SchemaDef constant, and
 * NPoco's ExplicitColumns maps only the marked properties.
 */
using Unique.Lib.NPoco;
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.CiscoAPICache
{
	[Serializable()]
	[TableOrView("CiscoAPICache")]
	[TableName("CiscoAPICache")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		#region Table property

		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
		public Guid GUID {get; set;}

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdLastSyncTime)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdLastSyncTime)]
		public DateTime LastSyncTime {get; set;}

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdJSONObjectData)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdJSONObjectData)]
		public string JSONObjectData {get; set;}

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdLastCompareTime)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdLastCompareTime)]
		public DateTime LastCompareTime {get; set;}

		#endregion

		#region Method

		/// <summary>
		/// Shallow copy; every property is a value type or an immutable string, so changes to the
		/// copy never reach the original.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic) MemberwiseClone();
		}
		#endregion
	}
}
