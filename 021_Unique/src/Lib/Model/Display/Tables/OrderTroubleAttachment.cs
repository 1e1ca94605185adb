/*
 * Maps the OrderTroubleAttachments table, whose name is plural unlike the class name, to one
 * object holding an OrderGUID, a RecordGUID, a title and two string keys. The constructor assigns
 * a fresh GUID as the key, which the database does not generate. Every setter reports its column
 * name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("OrderTroubleAttachments")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class OrderTroubleAttachment : CairsDBRecord<OrderTroubleAttachment>
    {
        public OrderTroubleAttachment()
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

        /// <summary>
        /// OrderGUID and RecordGUID are non-nullable, so both read as Guid.Empty until assigned.
        /// </summary>
        private System.Guid _OrderGUID;
        [Column("OrderGUID")]
        public System.Guid OrderGUID
        {
            get { return _OrderGUID; }
            set { _OrderGUID = value; MarkColumnModified("OrderGUID"); }
        }

        /// <summary>
        /// SchemaKey and MetadataKey are plain strings. This class does not check them or resolve
        /// them to anything, and null is stored as given.
        /// </summary>
        private string _SchemaKey;
        [Column("SchemaKey")]
        public string SchemaKey
        {
            get { return _SchemaKey; }
            set { _SchemaKey = value; MarkColumnModified("SchemaKey"); }
        }

        private string _MetadataKey;
        [Column("MetadataKey")]
        public string MetadataKey
        {
            get { return _MetadataKey; }
            set { _MetadataKey = value; MarkColumnModified("MetadataKey"); }
        }

        private System.Guid _RecordGUID;
        [Column("RecordGUID")]
        public System.Guid RecordGUID
        {
            get { return _RecordGUID; }
            set { _RecordGUID = value; MarkColumnModified("RecordGUID"); }
        }

        private string _Title;
        [Column("Title")]
        public string Title
        {
            get { return _Title; }
            set { _Title = value; MarkColumnModified("Title"); }
        }
    }
}
