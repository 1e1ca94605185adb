/*
 * Maps the PrimaryBtnNumberOnConfSet table with a single SetGUID column; with no PrimaryKey
 * attribute and no constructor, SetGUID starts as Guid.Empty.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("PrimaryBtnNumberOnConfSet")]
    [ExplicitColumns]
    [DisplayModel]
    public class PrimaryBtnNumberOnConfSet : CairsDBRecord<PrimaryBtnNumberOnConfSet>
    {
        private System.Guid _SetGUID;
        [Column("SetGUID")]
        public System.Guid SetGUID
        {
            get { return _SetGUID; }
            set { _SetGUID = value; MarkColumnModified("SetGUID"); }
        }
    }
}
