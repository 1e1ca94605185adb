/*
 * Maps the SystemPendingEdit table, keyed by a GUID generated in the constructor. Each row ties a
 * user to a SystemRecordReference row and, optionally, to a SystemBulkEdit row. It also names a
 * field and carries JSON data, a last-modified time, a cell error string and a RowVersion
 * VersionStamp. Each foreign key pairs a mapped GUID column with an Ignore-marked object property
 * that carries the ForeignKey details. Nothing here keeps the two in step.
 */
using System;
using Unique.Lib.NPoco;
using Unique;
using Unique.Lib.Model.Display;

namespace Unique.Lib.Model.Display 
{
	[Serializable]
	[TableName("SystemPendingEdit")]
	[Unique.Lib.NPoco.PrimaryKey("GUID", AutoIncrement=false)]
	[Unique.Lib.NPoco.ExplicitColumns]
		[DisplayModel]

	public class SystemPendingEdit : CairsDBRecord<SystemPendingEdit> 
	{

		private System.Guid _GUID;
		public SystemPendingEdit()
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

		private System.Guid _SystemRecordReferenceGUID;
		
		/// <summary>
		/// Assigning SystemRecordReferenceRecord does not set SystemRecordReferenceGUID. Only the
		/// GUID property stores the link and reports a change.
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "SystemRecordReferenceGUID", TargetTable = "SystemRecordReference", TargetColumn = "GUID")]
		[Unique.Lib.NPoco.Ignore]
		public SystemRecordReference SystemRecordReferenceRecord {
			get; set;

		}
				[Unique.Lib.NPoco.Column("SystemRecordReferenceGUID")]
			public System.Guid SystemRecordReferenceGUID
		{
			get { return _SystemRecordReferenceGUID; }
			set { _SystemRecordReferenceGUID = value; MarkColumnModified("SystemRecordReferenceGUID"); }
		}

		/// <summary>
		/// RootGUID is a nullable Guid, so null can be stored, and HasValue tells whether a root
		/// was given.
		/// </summary>
		private System.Nullable<System.Guid> _RootGUID;
		[Unique.Lib.NPoco.Column("RootGUID")]
			public System.Nullable<System.Guid> RootGUID
		{
			get { return _RootGUID; }
			set { _RootGUID = value; MarkColumnModified("RootGUID"); }
		}

		private string _FieldName;
		[Unique.Lib.NPoco.Column("FieldName")]
			public string FieldName
		{
			get { return _FieldName; }
			set { _FieldName = value; MarkColumnModified("FieldName"); }
		}

		private System.DateTime _LastModifiedDateTime;

		[Unique.Lib.NPoco.Column("LastModifiedDateTime")]
			public System.DateTime LastModifiedDateTime
		{
			get { return _LastModifiedDateTime; }
			set { _LastModifiedDateTime = value; MarkColumnModified("LastModifiedDateTime"); }
		}

		private string _JSONData;
		[Unique.Lib.NPoco.Column("JSONData")]
			public string JSONData
		{
			get { return _JSONData; }
			set { _JSONData = value; MarkColumnModified("JSONData"); }
		}

		/// <summary>
		/// Unlike SystemRecordReferenceGUID, SystemBulkEditGUID may be null, in which case
		/// SystemBulkEditRecord has no row to refer to.
		/// </summary>
		private System.Nullable<System.Guid> _SystemBulkEditGUID;
		
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "SystemBulkEditGUID", TargetTable = "SystemBulkEdit", TargetColumn = "GUID")]
		[Unique.Lib.NPoco.Ignore]
		public SystemBulkEdit SystemBulkEditRecord {
			get; set;

		}
				[Unique.Lib.NPoco.Column("SystemBulkEditGUID")]
			public System.Nullable<System.Guid> SystemBulkEditGUID
		{
			get { return _SystemBulkEditGUID; }
			set { _SystemBulkEditGUID = value; MarkColumnModified("SystemBulkEditGUID"); }
		}

		private string _CellError;
		[Unique.Lib.NPoco.Column("CellError")]
			public string CellError
		{
			get { return _CellError; }
			set { _CellError = value; MarkColumnModified("CellError"); }
		}

		/// <summary>
		/// VersionStamp is the only setter here that bypasses MarkColumnModified.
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
