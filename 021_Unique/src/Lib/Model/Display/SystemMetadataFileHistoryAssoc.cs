/*
 * Maps the SystemMetadataFileHistoryAssoc table. Its key is the pair of
 * SystemMetadataImportFileGUID and SystemMetadataHistoryGUID, and because AutoIncrement is false
 * the caller must supply both. Each GUID column has a companion object property that carries
 * ForeignKey details for the related row. That property is marked Ignore, so it is not itself a
 * mapped column.
 */
using System;
using Unique.Lib.NPoco;
using Unique;
using Unique.Lib.Model.Display;

namespace Unique.Lib.Model.Display 
{
	[Serializable]
	[TableName("SystemMetadataFileHistoryAssoc")]
	[Unique.Lib.NPoco.PrimaryKey("SystemMetadataImportFileGUID,SystemMetadataHistoryGUID", AutoIncrement=false)]
	[Unique.Lib.NPoco.ExplicitColumns]
		[DisplayModel]

	public class SystemMetadataFileHistoryAssoc : CairsDBRecord<SystemMetadataFileHistoryAssoc> 
	{

		private System.Guid _SystemMetadataImportFileGUID;
		
		/// <summary>
		/// Setting this object does not change SystemMetadataImportFileGUID, because the two are
		/// independent. Only the GUID property stores the link and reports to MarkColumnModified.
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "SystemMetadataImportFileGUID", TargetTable = "SystemMetadataImportFile", TargetColumn = "GUID")]
		[Unique.Lib.NPoco.Ignore]
		public SystemMetadataImportFile SystemMetadataImportFileRecord {
			get; set;

		}
		
		[Unique.Lib.NPoco.Column("SystemMetadataImportFileGUID")]
			public System.Guid SystemMetadataImportFileGUID
		{
			get { return _SystemMetadataImportFileGUID; }
			set { _SystemMetadataImportFileGUID = value; MarkColumnModified("SystemMetadataImportFileGUID"); }
		}

		private System.Guid _SystemMetadataHistoryGUID;
		
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "SystemMetadataHistoryGUID", TargetTable = "SystemMetadataHistory", TargetColumn = "GUID")]
		[Unique.Lib.NPoco.Ignore]
		public SystemMetadataHistory SystemMetadataHistoryRecord {
			get; set;

		}
		[Unique.Lib.NPoco.Column("SystemMetadataHistoryGUID")]
			public System.Guid SystemMetadataHistoryGUID
		{
			get { return _SystemMetadataHistoryGUID; }
			set { _SystemMetadataHistoryGUID = value; MarkColumnModified("SystemMetadataHistoryGUID"); }
		}
  
	}
}
