/*
 * Maps a SystemMetadataFileHistory row onto a DTO and puts a Query type over it. Besides IDTOBase
 * it implements GUIDField, and its GUID, SystemMetadataImportFileGuid and MetadataCategory
 * properties are all non-nullable.
 */
using System;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;


namespace Unique.DTO.View.SystemMetadataFileHistory
{
	[TableOrView(SchemaDef.TableOrViewName)]
	[TableName(nameof(SystemMetadataFileHistory))]
	[ExplicitColumns]
	[Serializable]
	public class DTOBasic : IDTOBase, GUIDField
	{


		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
		[Unique.Lib.NPoco.Column("GUID")]
		public System.Guid GUID { set; get; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSystemMetadataImportFileGuid)]
		[Unique.Lib.NPoco.Column("SystemMetadataImportFileGuid")]
		public System.Guid SystemMetadataImportFileGuid { set; get; }

		/// <summary>
		/// A byte, so values run from 0 to 255.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdMetadataCategory)]
		[Unique.Lib.NPoco.Column("MetadataCategory")]
		public byte MetadataCategory { set; get; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdMetadataKey)]
		[Unique.Lib.NPoco.Column("MetadataKey")]
		public string MetadataKey { set; get; }


		/// <summary>
		/// A shallow copy is enough here: the properties are Guids, a byte and a string, so changes
		/// to the copy do not reach the original.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}


	public class Query : CommonQuery<DTOBasic>
	{
	}
}
