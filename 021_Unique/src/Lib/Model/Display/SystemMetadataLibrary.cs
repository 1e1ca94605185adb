/*
 * Maps the SystemMetadataLibrary table, with one row per GUID. The GUID is generated in the
 * constructor because the key is not auto-incremented. Each row holds a change time, a byte
 * category, a caption, a description and two JSON text columns. ExplicitColumns limits mapping to
 * members that carry a Column attribute, and each setter hands that same column name to
 * MarkColumnModified after storing the value. Unlike the history and main tables, there is no
 * MetadataKey column here.
 */
using System;
using Unique.Lib.NPoco;
using Unique;
using Unique.Lib.Model.Display;

namespace Unique.Lib.Model.Display 
{
	[Serializable]
	[TableName("SystemMetadataLibrary")]
	[Unique.Lib.NPoco.PrimaryKey("GUID", AutoIncrement=false)]
	[Unique.Lib.NPoco.ExplicitColumns]
		[DisplayModel]

	public class SystemMetadataLibrary : CairsDBRecord<SystemMetadataLibrary> 
	{

		private System.Guid _GUID;
		public SystemMetadataLibrary()
		{
		    GUID = Guid.NewGuid();
		}
		
		[Unique.Lib.NPoco.Column("GUID")]
			public System.Guid GUID
		{
			get { return _GUID; }
			set { _GUID = value; MarkColumnModified("GUID"); }
		}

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

		/// <summary>
		/// JSONStandard and JSONCustom are plain strings. Nothing here parses or validates their
		/// content, so malformed JSON is stored as given.
		/// </summary>
		private string _JSONStandard;
		[Unique.Lib.NPoco.Column("JSONStandard")]
			public string JSONStandard
		{
			get { return _JSONStandard; }
			set { _JSONStandard = value; MarkColumnModified("JSONStandard"); }
		}

		private string _Caption;
		[Unique.Lib.NPoco.Column("Caption")]
			public string Caption
		{
			get { return _Caption; }
			set { _Caption = value; MarkColumnModified("Caption"); }
		}

		private string _Description;
		[Unique.Lib.NPoco.Column("Description")]
			public string Description
		{
			get { return _Description; }
			set { _Description = value; MarkColumnModified("Description"); }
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
