/*
 * Maps the SystemMetadataMenuReportConfiguration table. Each row pairs a menu title and a report
 * title with two category-and-key pairs, one for the menu and one for the report. No constructor
 * runs, so every field starts at its default: null for the strings and 0 for the byte categories.
 * Each setter stores the value and reports its column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;
using Unique;
using Unique.Lib.Model.Display;

namespace Unique.Lib.Model.Display 
{
	[Serializable]
	[TableName("SystemMetadataMenuReportConfiguration")]
	[Unique.Lib.NPoco.ExplicitColumns]
		[DisplayModel]

	public class SystemMetadataMenuReportConfiguration : CairsDBRecord<SystemMetadataMenuReportConfiguration> 
	{

		private string _Menu_Title;
		[Unique.Lib.NPoco.Column("Menu_Title")]
			public string Menu_Title
		{
			get { return _Menu_Title; }
			set { _Menu_Title = value; MarkColumnModified("Menu_Title"); }
		}

		private string _Report_Title;
		[Unique.Lib.NPoco.Column("Report_Title")]
			public string Report_Title
		{
			get { return _Report_Title; }
			set { _Report_Title = value; MarkColumnModified("Report_Title"); }
		}

		/// <summary>
		/// MenuMetaDataKey with MenuMetaDataCategory, and ReportMetaDataKey with
		/// ReportMetaDataCategory, have the same string-and-byte shape as the MetadataKey and
		/// MetadataCategory pair that keys SystemMetadataMain.
		/// </summary>
		private string _MenuMetaDataKey;
		[Unique.Lib.NPoco.Column("MenuMetaDataKey")]
			public string MenuMetaDataKey
		{
			get { return _MenuMetaDataKey; }
			set { _MenuMetaDataKey = value; MarkColumnModified("MenuMetaDataKey"); }
		}

		private byte _MenuMetaDataCategory;
		[Unique.Lib.NPoco.Column("MenuMetaDataCategory")]
			public byte MenuMetaDataCategory
		{
			get { return _MenuMetaDataCategory; }
			set { _MenuMetaDataCategory = value; MarkColumnModified("MenuMetaDataCategory"); }
		}

		private string _ReportMetaDataKey;
		[Unique.Lib.NPoco.Column("ReportMetaDataKey")]
			public string ReportMetaDataKey
		{
			get { return _ReportMetaDataKey; }
			set { _ReportMetaDataKey = value; MarkColumnModified("ReportMetaDataKey"); }
		}

		private byte _ReportMetaDataCategory;
		[Unique.Lib.NPoco.Column("ReportMetaDataCategory")]
			public byte ReportMetaDataCategory
		{
			get { return _ReportMetaDataCategory; }
			set { _ReportMetaDataCategory = value; MarkColumnModified("ReportMetaDataCategory"); }
		}


	}
}
