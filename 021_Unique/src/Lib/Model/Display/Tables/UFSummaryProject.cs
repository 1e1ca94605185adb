/*
 * Represents a summarized project row in the UFSummaryProject table, keyed by a Guid that the
 * object creates itself. Each property setter records its column name through MarkColumnModified.
 * The constructor already goes through the GUID setter, so a fresh instance has its key both set
 * and marked before any other assignment.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// AutoIncrement = false on the primary key means the database does not generate GUID, which is
    /// why the constructor assigns one.
    /// </summary>
    [Serializable]
    [TableName("UFSummaryProject")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class UFSummaryProject : CairsDBRecord<UFSummaryProject>
    {
        public UFSummaryProject()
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

        private string _Project_Name;
        [Column("Project_Name")]
        public string Project_Name
        {
            get { return _Project_Name; }
            set { _Project_Name = value; MarkColumnModified("Project_Name"); }
        }

        private int _Total_Record;
        [Column("Total_Record")]
        public int Total_Record
        {
            get { return _Total_Record; }
            set { _Total_Record = value; MarkColumnModified("Total_Record"); }
        }

        private decimal _Total_Cost;
        [Column("Total_Cost")]
        public decimal Total_Cost
        {
            get { return _Total_Cost; }
            set { _Total_Cost = value; MarkColumnModified("Total_Cost"); }
        }

        /// <summary>
        /// Both range bounds are non-nullable DateTime values with no initial assignment, so each
        /// reads DateTime.MinValue until it is set.
        /// </summary>
        private System.DateTime _Bill_To_Date_Range_From;
        [Column("Bill_To_Date_Range_From")]
        public System.DateTime Bill_To_Date_Range_From
        {
            get { return _Bill_To_Date_Range_From; }
            set { _Bill_To_Date_Range_From = value; MarkColumnModified("Bill_To_Date_Range_From"); }
        }

        private System.DateTime _Bill_To_Date_Range_To;
        [Column("Bill_To_Date_Range_To")]
        public System.DateTime Bill_To_Date_Range_To
        {
            get { return _Bill_To_Date_Range_To; }
            set { _Bill_To_Date_Range_To = value; MarkColumnModified("Bill_To_Date_Range_To"); }
        }
    }
}
