/*
 * Maps the SystemMetadataProfileAssoc table, which links a ProfileGuid to a metadata category and
 * key, with a FullControl flag. The declared key is ProfileGuid with MetadataKey only, so
 * MetadataCategory plays no part in identifying a row. For example, profile P with key "A" under
 * category 1 and under category 2 share one key.
 */
using System;
using Unique.Lib.NPoco;
using Unique;
using Unique.Lib.Model.Display;

namespace Unique.Lib.Model.Display 
{
	[Serializable]
	[TableName("SystemMetadataProfileAssoc")]
	[Unique.Lib.NPoco.PrimaryKey("ProfileGuid,MetadataKey", AutoIncrement=false)]
	[Unique.Lib.NPoco.ExplicitColumns]
		[DisplayModel]

	public class SystemMetadataProfileAssoc : CairsDBRecord<SystemMetadataProfileAssoc> 
	{

		private System.Guid _ProfileGuid;
		[Unique.Lib.NPoco.Column("ProfileGuid")]
			public System.Guid ProfileGuid
		{
			get { return _ProfileGuid; }
			set { _ProfileGuid = value; MarkColumnModified("ProfileGuid"); }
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

		/// <summary>
		/// FullControl is false until it is assigned.
		/// </summary>
		private bool _FullControl;
		[Unique.Lib.NPoco.Column("FullControl")]
			public bool FullControl
		{
			get { return _FullControl; }
			set { _FullControl = value; MarkColumnModified("FullControl"); }
		}


	}
}
