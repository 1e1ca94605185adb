/*
 * Maps one row of the SystemMetadataFileHistory table to a serializable record built on
 * CairsDBRecord. Each column lives in a private field behind a property. Each setter stores the
 * value and then passes the column's name to MarkColumnModified, so every assignment is reported
 * by name, including the one in the constructor.
 */
using System;
using Unique.Lib.NPoco;
using Unique;
using Unique.Lib.Model.Display;

namespace Unique.Lib.Model.Display 
{
	[Serializable]
	[TableName("SystemMetadataFileHistory")]
	[Unique.Lib.NPoco.ExplicitColumns]
		[DisplayModel]

	public class SystemMetadataFileHistory : CairsDBRecord<SystemMetadataFileHistory> 
	{

		private System.Guid _GUID;
		/// <summary>
		/// Assigning through the property rather than the field means a new record starts with a
		/// fresh GUID that has already been reported as modified.
		/// </summary>
		public SystemMetadataFileHistory()
		{
		    GUID = Guid.NewGuid();
		}
		
		[Unique.Lib.NPoco.Column("GUID")]
			public System.Guid GUID
		{
			get { return _GUID; }
			set { _GUID = value; MarkColumnModified("GUID"); }
		}

		private System.Guid _SystemMetadataImportFileGuid;
		[Unique.Lib.NPoco.Column("SystemMetadataImportFileGuid")]
			public System.Guid SystemMetadataImportFileGuid
		{
			get { return _SystemMetadataImportFileGuid; }
			set { _SystemMetadataImportFileGuid = value; MarkColumnModified("SystemMetadataImportFileGuid"); }
		}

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


	}
}
