/*
 * Maps one SystemDeletedRecordChange row: a field name with its caption, a display value and a raw
 * value, plus SystemDeletedRecordReferenceGUID, which is a plain Guid column with no navigation
 * property. Every mapped setter reports its column name to MarkColumnModified except
 * VersionStamp's.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SystemDeletedRecordChange")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SystemDeletedRecordChange : CairsDBRecord<SystemDeletedRecordChange>
    {
        /// <summary>
        /// The key is not generated by the database (AutoIncrement = false). The constructor
        /// assigns a new GUID through the setter, which also marks that column as modified.
        /// </summary>
        public SystemDeletedRecordChange()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _SystemDeletedRecordReferenceGUID;
        [Column("SystemDeletedRecordReferenceGUID")]
        public System.Guid SystemDeletedRecordReferenceGUID
        {
            get { return _SystemDeletedRecordReferenceGUID; }
            set { _SystemDeletedRecordReferenceGUID = value; MarkColumnModified("SystemDeletedRecordReferenceGUID"); }
        }

        private string _SchemaKey;
        [Column("SchemaKey")]
        public string SchemaKey
        {
            get { return _SchemaKey; }
            set { _SchemaKey = value; MarkColumnModified("SchemaKey"); }
        }

        private string _FieldName;
        [Column("FieldName")]
        public string FieldName
        {
            get { return _FieldName; }
            set { _FieldName = value; MarkColumnModified("FieldName"); }
        }

        private string _Caption;
        [Column("Caption")]
        public string Caption
        {
            get { return _Caption; }
            set { _Caption = value; MarkColumnModified("Caption"); }
        }

        /// <summary>
        /// Value and Raw_Value are separate string columns, and each is set on its own. Nothing in
        /// this class derives one from the other.
        /// </summary>
        private string _Value;
        [Column("Value")]
        public string Value
        {
            get { return _Value; }
            set { _Value = value; MarkColumnModified("Value"); }
        }

        private string _Raw_Value;
        [Column("Raw_Value")]
        public string Raw_Value
        {
            get { return _Raw_Value; }
            set { _Raw_Value = value; MarkColumnModified("Raw_Value"); }
        }

        /// <summary>
        /// This is a non-nullable DateTime, so until it is assigned it holds DateTime.MinValue.
        /// </summary>
        private System.DateTime _LastModifiedDateTime;
        [Column("LastModifiedDateTime")]
        public System.DateTime LastModifiedDateTime
        {
            get { return _LastModifiedDateTime; }
            set { _LastModifiedDateTime = value; MarkColumnModified("LastModifiedDateTime"); }
        }

        private long _VersionStamp;
        /// <summary>
        /// This is a RowVersion version column, which NPoco uses for optimistic concurrency checks.
        /// Its setter does not call MarkColumnModified, so assigning it is not reported as a column
        /// change.
        /// </summary>
        [VersionColumn("VersionStamp", VersionColumnType.RowVersion)]
        public long VersionStamp
        {
            get { return _VersionStamp; }
            set { _VersionStamp = value; }
        }
    }
}
