/*
 * Maps the SystemRecentList table, keyed by a GUID generated in the constructor. Each row ties a
 * UserGUID to a record identified by RecordType and RecordGUID. It also holds a lookup key, a
 * display heading, a last-access time, JSON data and a RowVersion VersionStamp. Setters store the
 * value and report their column name to MarkColumnModified, except VersionStamp's, which only
 * stores it.
 */
using System;
using Unique.Lib.NPoco;
using Unique;
using Unique.Lib.Model.Display;

namespace Unique.Lib.Model.Display 
{
	[Serializable]
	[TableName("SystemRecentList")]
	[Unique.Lib.NPoco.PrimaryKey("GUID", AutoIncrement=false)]
	[Unique.Lib.NPoco.ExplicitColumns]
		[DisplayModel]

	public class SystemRecentList : CairsDBRecord<SystemRecentList> 
	{

		private System.Guid _GUID;
		public SystemRecentList()
		{
		    GUID = Guid.NewGuid();
		}
		
		[Unique.Lib.NPoco.Column("GUID")]
			public System.Guid GUID
		{
			get { return _GUID; }
			set { _GUID = value; MarkColumnModified("GUID"); }
		}

		private System.Guid _UserGUID;
		[Unique.Lib.NPoco.Column("UserGUID")]
			public System.Guid UserGUID
		{
			get { return _UserGUID; }
			set { _UserGUID = value; MarkColumnModified("UserGUID"); }
		}

		private string _RecordType;
		[Unique.Lib.NPoco.Column("RecordType")]
			public string RecordType
		{
			get { return _RecordType; }
			set { _RecordType = value; MarkColumnModified("RecordType"); }
		}

		/// <summary>
		/// RecordGUID has no ForeignKey attribute, so no target table is named for it here.
		/// RecordType is the only other column that describes the record.
		/// </summary>
		private System.Guid _RecordGUID;
		[Unique.Lib.NPoco.Column("RecordGUID")]
			public System.Guid RecordGUID
		{
			get { return _RecordGUID; }
			set { _RecordGUID = value; MarkColumnModified("RecordGUID"); }
		}

		private string _LookupKey;
		[Unique.Lib.NPoco.Column("LookupKey")]
			public string LookupKey
		{
			get { return _LookupKey; }
			set { _LookupKey = value; MarkColumnModified("LookupKey"); }
		}

		private string _DisplayHeading;
		[Unique.Lib.NPoco.Column("DisplayHeading")]
			public string DisplayHeading
		{
			get { return _DisplayHeading; }
			set { _DisplayHeading = value; MarkColumnModified("DisplayHeading"); }
		}

		/// <summary>
		/// LastAccessDateTime changes only by assignment. Reading the record does not update it
		/// here.
		/// </summary>
		private System.DateTime _LastAccessDateTime;

		[Unique.Lib.NPoco.Column("LastAccessDateTime")]
			public System.DateTime LastAccessDateTime
		{
			get { return _LastAccessDateTime; }
			set { _LastAccessDateTime = value; MarkColumnModified("LastAccessDateTime"); }
		}

		/// <summary>
		/// JSONData is stored as given, without parsing.
		/// </summary>
		private string _JSONData;
		[Unique.Lib.NPoco.Column("JSONData")]
			public string JSONData
		{
			get { return _JSONData; }
			set { _JSONData = value; MarkColumnModified("JSONData"); }
		}

		private long _VersionStamp;
		[Unique.Lib.NPoco.VersionColumn("VersionStamp", VersionColumnType.RowVersion)]
		public long VersionStamp
		{
			get { return _VersionStamp; }
			set { _VersionStamp = value; }
		}


	}
}
