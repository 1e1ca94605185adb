/*
 * Maps SystemMetadataAssociationPending rows, which use the same four-column composite key as
 * SystemMetadataAssociation. There is no VersionStamp column, so no row version is mapped for
 * these rows.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SystemMetadataAssociationPending")]
    [PrimaryKey("ChildCategory,ChildKey,ParentCategory,ParentKey", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SystemMetadataAssociationPending : CairsDBRecord<SystemMetadataAssociationPending>
    {
        private byte _ParentCategory;
        [Column("ParentCategory")]
        public byte ParentCategory
        {
            get { return _ParentCategory; }
            set { _ParentCategory = value; MarkColumnModified("ParentCategory"); }
        }

        private string _ParentKey;
        [Column("ParentKey")]
        public string ParentKey
        {
            get { return _ParentKey; }
            set { _ParentKey = value; MarkColumnModified("ParentKey"); }
        }

        /// <summary>
        /// This is a byte column, so categories range from 0 to 255. No constructor sets the key
        /// columns, so on a new instance all four hold 0 or null until a caller assigns them.
        /// </summary>
        private byte _ChildCategory;
        [Column("ChildCategory")]
        public byte ChildCategory
        {
            get { return _ChildCategory; }
            set { _ChildCategory = value; MarkColumnModified("ChildCategory"); }
        }

        private string _ChildKey;
        [Column("ChildKey")]
        public string ChildKey
        {
            get { return _ChildKey; }
            set { _ChildKey = value; MarkColumnModified("ChildKey"); }
        }
    }
}
