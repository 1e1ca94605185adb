/*
 * Maps a SystemRelatedRecord link row. Its only columns, ChildRecordGUID and ParentRecordGUID,
 * form the composite primary key. There is no constructor, so both start as empty GUIDs and must
 * be set by the caller.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SystemRelatedRecord")]
    [PrimaryKey("ChildRecordGUID,ParentRecordGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SystemRelatedRecord : CairsDBRecord<SystemRelatedRecord>
    {
        /// <summary>
        /// This is a key column, so changing it changes the row's identity.
        /// </summary>
        private System.Guid _ParentRecordGUID;
        [Column("ParentRecordGUID")]
        public System.Guid ParentRecordGUID
        {
            get { return _ParentRecordGUID; }
            set { _ParentRecordGUID = value; MarkColumnModified("ParentRecordGUID"); }
        }

        private System.Guid _ChildRecordGUID;
        [Column("ChildRecordGUID")]
        public System.Guid ChildRecordGUID
        {
            get { return _ChildRecordGUID; }
            set { _ChildRecordGUID = value; MarkColumnModified("ChildRecordGUID"); }
        }
    }
}
