/*
 * Maps the SystemMetadataMainPending table. It has the same composite key of MetadataCategory and
 * MetadataKey and the same caption and JSON columns as SystemMetadataMain, but no IsLimitByProfile
 * or VersionStamp. It adds MetaFileImportGUID, a column whose ForeignKey details point at the GUID
 * of SystemMetadataImportFile. Beside it sits an Ignore-marked object property for the related
 * record.
 */
using System;
using Unique.Lib.NPoco;
using Unique;
using Unique.Lib.Model.Display;

namespace Unique.Lib.Model.Display 
{
	[Serializable]
	[TableName("SystemMetadataMainPending")]
	[Unique.Lib.NPoco.PrimaryKey("MetadataCategory,MetadataKey", AutoIncrement=false)]
	[Unique.Lib.NPoco.ExplicitColumns]
		[DisplayModel]

	public class SystemMetadataMainPending : CairsDBRecord<SystemMetadataMainPending> 
	{

		/// <summary>
		/// Because this pair is the declared primary key, only one pending row is identified per
		/// category and key.
		/// </summary>
		private byte _MetadataCategory;
		[Unique.Lib.NPoco.Column("MetadataCategory")]
			public byte MetadataCategory
		{
			get { return _MetadataCategory; }
			set { _MetadataCategory = value; MarkColumnModified("MetadataCategory"); }
		}

		private string _MetadataKey;
		[Unique.Lib.NPoco.Column("MetadataKey")]
			public string MetadataKey
		{
			get { return _MetadataKey; }
			set { _MetadataKey = value; MarkColumnModified("MetadataKey"); }
		}

		private string _Caption;
		[Unique.Lib.NPoco.Column("Caption")]
			public string Caption
		{
			get { return _Caption; }
			set { _Caption = value; MarkColumnModified("Caption"); }
		}

		private string _JSONStandard;
		[Unique.Lib.NPoco.Column("JSONStandard")]
			public string JSONStandard
		{
			get { return _JSONStandard; }
			set { _JSONStandard = value; MarkColumnModified("JSONStandard"); }
		}

		private string _JSONCustom;
		[Unique.Lib.NPoco.Column("JSONCustom")]
			public string JSONCustom
		{
			get { return _JSONCustom; }
			set { _JSONCustom = value; MarkColumnModified("JSONCustom"); }
		}
		
		private System.Guid _MetaFileImportGUID;
		
		/// <summary>
		/// MetaFileImportRecord is a plain auto-property, so assigning it leaves MetaFileImportGUID
		/// untouched. Set the GUID to change the stored link.
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "MetaFileImportGUID", TargetTable = "SystemMetadataImportFile", TargetColumn = "GUID")]
		[Unique.Lib.NPoco.Ignore]
		public SystemMetadataImportFile MetaFileImportRecord {
			get; set;

		}
				[Unique.Lib.NPoco.Column("MetaFileImportGUID")]
			public System.Guid MetaFileImportGUID
		{
			get { return _MetaFileImportGUID; }
			set { _MetaFileImportGUID = value; MarkColumnModified("MetaFileImportGUID"); }
		}

	}
}
