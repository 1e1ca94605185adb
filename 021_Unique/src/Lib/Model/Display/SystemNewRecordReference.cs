/*
 * Maps the SystemNewRecordReference table, keyed by a GUID that the constructor generates. Each
 * row holds a metadata key, a ParentRecordTypes string, a user GUID, a parent reference and a
 * RowVersion VersionStamp. SystemPendingNew rows point here through the ForeignKey details on
 * their SystemNewRecordReferenceGUID.
 */
using System;
using Unique.Lib.NPoco;
using Unique;
using Unique.Lib.Model.Display;

namespace Unique.Lib.Model.Display 
{
	[Serializable]
	[TableName("SystemNewRecordReference")]
	[Unique.Lib.NPoco.PrimaryKey("GUID", AutoIncrement=false)]
	[Unique.Lib.NPoco.ExplicitColumns]
		[DisplayModel]

	public class SystemNewRecordReference : CairsDBRecord<SystemNewRecordReference> 
	{

		private System.Guid _GUID;
		public SystemNewRecordReference()
		{
		    GUID = Guid.NewGuid();
		}
		
		[Unique.Lib.NPoco.Column("GUID")]
			public System.Guid GUID
		{
			get { return _GUID; }
			set { _GUID = value; MarkColumnModified("GUID"); }
		}

		private string _MetadataKey;
		[Unique.Lib.NPoco.Column("MetadataKey")]
			public string MetadataKey
		{
			get { return _MetadataKey; }
			set { _MetadataKey = value; MarkColumnModified("MetadataKey"); }
		}

		private string _ParentRecordTypes;
		[Unique.Lib.NPoco.Column("ParentRecordTypes")]
			public string ParentRecordTypes
		{
			get { return _ParentRecordTypes; }
			set { _ParentRecordTypes = value; MarkColumnModified("ParentRecordTypes"); }
		}

		private System.Guid _UserGUID;
		[Unique.Lib.NPoco.Column("UserGUID")]
			public System.Guid UserGUID
		{
			get { return _UserGUID; }
			set { _UserGUID = value; MarkColumnModified("UserGUID"); }
		}

		/// <summary>
		/// ParentGUID is declared as a string, not a Guid, so any text can be stored, and nothing
		/// here parses or checks its format.
		/// </summary>
		private string _ParentGUID;
		[Unique.Lib.NPoco.Column("ParentGUID")]
			public string ParentGUID
		{
			get { return _ParentGUID; }
			set { _ParentGUID = value; MarkColumnModified("ParentGUID"); }
		}

		/// <summary>
		/// The VersionStamp setter skips MarkColumnModified, so changing it is never reported as a
		/// modified column.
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
