using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CallAggregateList")]
    [ExplicitColumns]
    [DisplayModel]
    public class CallAggregateList : CairsDBRecord<CallAggregateList>
    {
        private string _Call_Type;
        [Column("Call_Type")]
        public string Call_Type
        {
            get { return _Call_Type; }
            set { _Call_Type = value; MarkColumnModified("Call_Type"); }
        }
    }
}
