/*
 * Maps rows of the ArchiveAggregateList table to a Call_Type string with nullable totals for
 * calls, cost and duration. No PrimaryKey attribute or constructor is declared, so instances carry
 * no generated key. Each setter reports its column to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ArchiveAggregateList")]
    [ExplicitColumns]
    [DisplayModel]
    public class ArchiveAggregateList : CairsDBRecord<ArchiveAggregateList>
    {
        private string _Call_Type;
        [Column("Call_Type")]
        public string Call_Type
        {
            get { return _Call_Type; }
            set { _Call_Type = value; MarkColumnModified("Call_Type"); }
        }

        private int? _Total_Calls;
        [Column("Total_Calls")]
        public int? Total_Calls
        {
            get { return _Total_Calls; }
            set { _Total_Calls = value; MarkColumnModified("Total_Calls"); }
        }

        /// <summary>
        /// Total_Cost is decimal, which keeps base-10 sums exact. Total_Duration is double, so a
        /// sum such as 0.1 + 0.2 reads back as 0.30000000000000004.
        /// </summary>
        private decimal? _Total_Cost;
        [Column("Total_Cost")]
        public decimal? Total_Cost
        {
            get { return _Total_Cost; }
            set { _Total_Cost = value; MarkColumnModified("Total_Cost"); }
        }

        private double? _Total_Duration;
        [Column("Total_Duration")]
        public double? Total_Duration
        {
            get { return _Total_Duration; }
            set { _Total_Duration = value; MarkColumnModified("Total_Duration"); }
        }
    }
}
