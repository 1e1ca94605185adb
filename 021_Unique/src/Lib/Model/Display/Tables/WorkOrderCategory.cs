/*
 * Maps the WorkOrderCategory table, keyed by the category text itself; each setter stores its
 * value and passes the column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("WorkOrderCategory")]
    [PrimaryKey("Work_Order_Category", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkOrderCategory : CairsDBRecord<WorkOrderCategory>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Work_Order_Category;
        [Column("Work_Order_Category")]
        public string Work_Order_Category
        {
            get { return _Work_Order_Category; }
            set { _Work_Order_Category = value; MarkColumnModified("Work_Order_Category"); }
        }
    }
}
