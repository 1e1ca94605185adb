/*
 * Maps a row of the SystemMetadataMenuReportConfiguration view onto a DTO and puts a Query type
 * over it. The view pairs a menu title and a report title, each with its own metadata key and
 * category.
 */
using System;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;


namespace Unique.DTO.View.SystemMetadataMenuReportConfiguration
{
	[TableOrView(SchemaDef.TableOrViewName)]
	[TableName(nameof(SystemMetadataMenuReportConfiguration))]
	[ExplicitColumns]
	[Serializable]
	public class DTOBasic : IDTOBase
	{


		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdMenuTitle)]
		[Unique.Lib.NPoco.Column("Menu_Title")]
		public string MenuTitle { set; get; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdReportTitle)]
		[Unique.Lib.NPoco.Column("Report_Title")]
		public string ReportTitle { set; get; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdMenuMetaDataKey)]
		[Unique.Lib.NPoco.Column("MenuMetaDataKey")]
		public string MenuMetaDataKey { set; get; }

		/// <summary>
		/// The two category columns are non-nullable bytes, while the titles and keys are strings
		/// that may be null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdMenuMetaDataCategory)]
		[Unique.Lib.NPoco.Column("MenuMetaDataCategory")]
		public byte MenuMetaDataCategory { set; get; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdReportMetaDataKey)]
		[Unique.Lib.NPoco.Column("ReportMetaDataKey")]
		public string ReportMetaDataKey { set; get; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdReportMetaDataCategory)]
		[Unique.Lib.NPoco.Column("ReportMetaDataCategory")]
		public byte ReportMetaDataCategory { set; get; }


		/// <summary>
		/// Returns a shallow MemberwiseClone. With only strings and bytes as properties, the copy
		/// can be changed without affecting this object.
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
