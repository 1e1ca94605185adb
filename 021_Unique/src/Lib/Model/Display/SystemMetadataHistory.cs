/*
 * Maps the SystemMetadataHistory table. Rows are keyed by a GUID that the constructor fills with
 * Guid.NewGuid, because AutoIncrement is false and no generated key comes back. Each row holds a
 * change time, a byte category, a key string and two JSON text columns. Each setter passes its own
 * column name to MarkColumnModified after storing the value.
 */
using System;
using Unique.Lib.NPoco;
using Unique;
using Unique.Lib.Model.Display;

namespace Unique.Lib.Model.Display 
{
	[Serializable]
	[TableName("SystemMetadataHistory")]
	[Unique.Lib.NPoco.PrimaryKey("GUID", AutoIncrement=false)]
	[Unique.Lib.NPoco.ExplicitColumns]
		[DisplayModel]

	public class SystemMetadataHistory : CairsDBRecord<SystemMetadataHistory> 
	{

		private System.Guid _GUID;
		public SystemMetadataHistory()
		{
		    GUID = Guid.NewGuid();
		}
		
		[Unique.Lib.NPoco.Column("GUID")]
			public System.Guid GUID
		{
			get { return _GUID; }
			set { _GUID = value; MarkColumnModified("GUID"); }
		}

		/// <summary>
		/// ChangeDateTime is a non-nullable DateTime, so a record that is never given a value holds
		/// DateTime.MinValue rather than null.
		/// </summary>
		private System.DateTime _ChangeDateTime;

		[Unique.Lib.NPoco.Column("ChangeDateTime")]
			public System.DateTime ChangeDateTime
		{
			get { return _ChangeDateTime; }
			set { _ChangeDateTime = value; MarkColumnModified("ChangeDateTime"); }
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

	}
}
