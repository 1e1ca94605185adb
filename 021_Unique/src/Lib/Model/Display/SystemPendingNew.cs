/*
 * Maps the SystemPendingNew table, keyed by a GUID generated in the constructor. Each row is
 * attached to a SystemNewRecordReference row through SystemNewRecordReferenceGUID. A row names a
 * schema key and a field, and holds a Value string and a Raw_Value string, a last-modified time, a
 * cell error and a RowVersion VersionStamp. Every setter except VersionStamp's stores the value
 * and then reports the column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;
using Unique;
using Unique.Lib.Model.Display;

namespace Unique.Lib.Model.Display 
{
	[Serializable]
	[TableName("SystemPendingNew")]
	[Unique.Lib.NPoco.PrimaryKey("GUID", AutoIncrement=false)]
	[Unique.Lib.NPoco.ExplicitColumns]
		[DisplayModel]

	public class SystemPendingNew : CairsDBRecord<SystemPendingNew> 
	{

		private System.Guid _GUID;
		public SystemPendingNew()
		{
		    GUID = Guid.NewGuid();
		}
		
		[Unique.Lib.NPoco.Column("GUID")]
			public System.Guid GUID
		{
			get { return _GUID; }
			set { _GUID = value; MarkColumnModified("GUID"); }
		}

		private System.Guid _SystemNewRecordReferenceGUID;
		
		/// <summary>
		/// The object property is marked Ignore and is a plain auto-property, so assigning it
		/// leaves SystemNewRecordReferenceGUID as it was. Set the GUID to change the link.
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "SystemNewRecordReferenceGUID", TargetTable = "SystemNewRecordReference", TargetColumn = "GUID")]
		[Unique.Lib.NPoco.Ignore]
		public SystemNewRecordReference SystemNewRecordReferenceRecord {
			get; set;

		}
				[Unique.Lib.NPoco.Column("SystemNewRecordReferenceGUID")]
			public System.Guid SystemNewRecordReferenceGUID
		{
			get { return _SystemNewRecordReferenceGUID; }
			set { _SystemNewRecordReferenceGUID = value; MarkColumnModified("SystemNewRecordReferenceGUID"); }
		}

		private string _SchemaKey;
		[Unique.Lib.NPoco.Column("SchemaKey")]
			public string SchemaKey
		{
			get { return _SchemaKey; }
			set { _SchemaKey = value; MarkColumnModified("SchemaKey"); }
		}

		private string _FieldName;
		[Unique.Lib.NPoco.Column("FieldName")]
			public string FieldName
		{
			get { return _FieldName; }
			set { _FieldName = value; MarkColumnModified("FieldName"); }
		}

		/// <summary>
		/// Value and Raw_Value are separate columns with no code linking them, so setting one does
		/// not update the other.
		/// </summary>
		private string _Value;
		[Unique.Lib.NPoco.Column("Value")]
			public string Value
		{
			get { return _Value; }
			set { _Value = value; MarkColumnModified("Value"); }
		}

		private string _Raw_Value;
		[Unique.Lib.NPoco.Column("Raw_Value")]
			public string Raw_Value
		{
			get { return _Raw_Value; }
			set { _Raw_Value = value; MarkColumnModified("Raw_Value"); }
		}

		/// <summary>
		/// No setter here sets LastModifiedDateTime automatically, so it keeps DateTime.MinValue
		/// until it is assigned.
		/// </summary>
		private System.DateTime _LastModifiedDateTime;

		[Unique.Lib.NPoco.Column("LastModifiedDateTime")]
			public System.DateTime LastModifiedDateTime
		{
			get { return _LastModifiedDateTime; }
			set { _LastModifiedDateTime = value; MarkColumnModified("LastModifiedDateTime"); }
		}

		private string _CellError;
		[Unique.Lib.NPoco.Column("CellError")]
			public string CellError
		{
			get { return _CellError; }
			set { _CellError = value; MarkColumnModified("CellError"); }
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
