/*
 * Maps rows of OutOfRangeButtons, each carrying only a SetButtonGUID column, whose setter passes
 * that name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("OutOfRangeButtons")]
    [ExplicitColumns]
    [DisplayModel]
    public class OutOfRangeButton : CairsDBRecord<OutOfRangeButton>
    {
        private System.Guid _SetButtonGUID;
        [Column("SetButtonGUID")]
        public System.Guid SetButtonGUID
        {
            get { return _SetButtonGUID; }
            set { _SetButtonGUID = value; MarkColumnModified("SetButtonGUID"); }
        }
    }
}
