/*
 * Maps ObjectStorage as a key/value table of two strings. The string key is the primary key and is
 * supplied by the caller, since AutoIncrement is false. Both setters mark their column through
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ObjectStorage")]
    [PrimaryKey("ObjectKey", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ObjectStorage : CairsDBRecord<ObjectStorage>
    {
        private string _ObjectKey;
        [Column("ObjectKey")]
        public string ObjectKey
        {
            get { return _ObjectKey; }
            set { _ObjectKey = value; MarkColumnModified("ObjectKey"); }
        }

        private string _ObjectValue;
        [Column("ObjectValue")]
        public string ObjectValue
        {
            get { return _ObjectValue; }
            set { _ObjectValue = value; MarkColumnModified("ObjectValue"); }
        }
    }
}
