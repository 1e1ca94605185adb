/*
 * Maps FrameworkFieldCustomName rows, each pairing a StandardFieldName with a CustomFieldName.
 * StandardFieldName is the sole declared key and is never generated. Setters record every
 * assignment through MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("FrameworkFieldCustomName")]
    [PrimaryKey("StandardFieldName", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class FrameworkFieldCustomName : CairsDBRecord<FrameworkFieldCustomName>
    {
        private string _StandardFieldName;
        [Column("StandardFieldName")]
        public string StandardFieldName
        {
            get { return _StandardFieldName; }
            set { _StandardFieldName = value; MarkColumnModified("StandardFieldName"); }
        }

        private string _CustomFieldName;
        [Column("CustomFieldName")]
        public string CustomFieldName
        {
            get { return _CustomFieldName; }
            // CustomFieldName accepts any string, null included; no length or empty check is made
            // here.
            set { _CustomFieldName = value; MarkColumnModified("CustomFieldName"); }
        }
    }
}
