/*
 * Maps rows of PackageItemDetailList, each describing one line of a package by category, name and
 * type, with a quantity and one-time and recurring costs. The numeric columns are nullable
 * decimals, so a missing value stays null instead of becoming zero. Every setter passes its column
 * name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("PackageItemDetailList")]
    [ExplicitColumns]
    [DisplayModel]
    public class PackageItemDetailList : CairsDBRecord<PackageItemDetailList>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Category;
        [Column("Category")]
        public string Category
        {
            get { return _Category; }
            set { _Category = value; MarkColumnModified("Category"); }
        }

        private string _Name;
        [Column("Name")]
        public string Name
        {
            get { return _Name; }
            set { _Name = value; MarkColumnModified("Name"); }
        }

        /// <summary>
        /// Lifted decimal arithmetic gives null when either side is null: Quantity 2 times
        /// One_Time_Cost 5.00 gives 10.00, but Quantity 2 times a null cost gives null, so totals
        /// need ?? 0m on each term.
        /// </summary>
        private decimal? _Quantity;
        [Column("Quantity")]
        public decimal? Quantity
        {
            get { return _Quantity; }
            set { _Quantity = value; MarkColumnModified("Quantity"); }
        }

        private decimal? _One_Time_Cost;
        [Column("One_Time_Cost")]
        public decimal? One_Time_Cost
        {
            get { return _One_Time_Cost; }
            set { _One_Time_Cost = value; MarkColumnModified("One_Time_Cost"); }
        }

        private decimal? _Recurring_Cost;
        [Column("Recurring_Cost")]
        public decimal? Recurring_Cost
        {
            get { return _Recurring_Cost; }
            set { _Recurring_Cost = value; MarkColumnModified("Recurring_Cost"); }
        }

        private string _Type;
        [Column("Type")]
        public string Type
        {
            get { return _Type; }
            set { _Type = value; MarkColumnModified("Type"); }
        }
    }
}
