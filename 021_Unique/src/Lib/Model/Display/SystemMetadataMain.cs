/*
 * Maps the SystemMetadataMain table. It is keyed by the pair MetadataCategory and MetadataKey
 * rather than by a GUID, so there is no constructor and callers must set both before saving.
 * Besides a caption and two JSON columns, it carries IsLimitByProfile and a VersionStamp declared
 * as a RowVersion version column.
 */
using System;
using Unique.Lib.NPoco;
using Unique;
using Unique.Lib.Model.Display;

namespace Unique.Lib.Model.Display 
{
	[Serializable]
	[TableName("SystemMetadataMain")]
	[Unique.Lib.NPoco.PrimaryKey("MetadataCategory,MetadataKey", AutoIncrement=false)]
	[Unique.Lib.NPoco.ExplicitColumns]
		[DisplayModel]

	public class SystemMetadataMain : CairsDBRecord<SystemMetadataMain> 
	{

		/// <summary>
		/// Because the key is the pair, category 1 with key "A" and category 2 with key "A" are two
		/// distinct rows.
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

		private bool _IsLimitByProfile;
		[Unique.Lib.NPoco.Column("IsLimitByProfile")]
			public bool IsLimitByProfile
		{
			get { return _IsLimitByProfile; }
			set { _IsLimitByProfile = value; MarkColumnModified("IsLimitByProfile"); }
		}

		/// <summary>
		/// Unlike the other setters, this one does not call MarkColumnModified, so assigning
		/// VersionStamp is never reported as a column change. Its handling comes through the
		/// VersionColumn attribute instead.
		/// </summary>
		private long _VersionStamp;
		[Unique.Lib.NPoco.VersionColumn("VersionStamp", VersionColumnType.RowVersion)]
		public long VersionStamp
		{
			get { return _VersionStamp; }
			set { _VersionStamp = value; }
		}

	}
}
