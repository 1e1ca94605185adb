/*
 * Holds one row read from CallAggregateList: a call type string with a total count, cost and
 * duration. Each total is nullable, so a missing value stays null rather than becoming zero. It
 * declares no primary key and has no constructor.
 */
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
    

        private System.Nullable<int> _Total_Calls;
        [Column("Total_Calls")]
        public System.Nullable<int> Total_Calls
        {
            get { return _Total_Calls; }
            set { _Total_Calls = value; MarkColumnModified("Total_Calls"); }
        }

        /// <summary>
        /// Total_Cost is decimal and Total_Duration is double, matching the types of Cost and
        /// Duration on CallRecord.
        /// </summary>
        private System.Nullable<decimal> _Total_Cost;
        [Column("Total_Cost")]
        public System.Nullable<decimal> Total_Cost
        {
            get { return _Total_Cost; }
            set { _Total_Cost = value; MarkColumnModified("Total_Cost"); }
        }

        private System.Nullable<double> _Total_Duration;
        [Column("Total_Duration")]
        public System.Nullable<double> Total_Duration
        {
            get { return _Total_Duration; }
            set { _Total_Duration = value; MarkColumnModified("Total_Duration"); }
        }
}
}
