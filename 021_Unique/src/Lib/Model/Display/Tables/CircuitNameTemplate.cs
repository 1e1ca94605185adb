/*
 * Maps rows of the CircuitNameTemplate table, keyed by Circuit_Name, which hold a prefix, a
 * suffix, a starting number, an ending number and the last number used. Each setter stores its
 * value and passes the column name to MarkColumnModified from CairsDBRecord. Nothing here builds a
 * name or checks that the numbers are in order or in range.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CircuitNameTemplate")]
    [PrimaryKey("Circuit_Name", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CircuitNameTemplate : CairsDBRecord<CircuitNameTemplate>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Circuit_Name;
        [Column("Circuit_Name")]
        public string Circuit_Name
        {
            get { return _Circuit_Name; }
            set { _Circuit_Name = value; MarkColumnModified("Circuit_Name"); }
        }

        private string _Circuit_Name_Prefix;
        [Column("Circuit_Name_Prefix")]
        public string Circuit_Name_Prefix
        {
            get { return _Circuit_Name_Prefix; }
            set { _Circuit_Name_Prefix = value; MarkColumnModified("Circuit_Name_Prefix"); }
        }

        private int _Circuit_Name_Starting_Number;
        [Column("Circuit_Name_Starting_Number")]
        public int Circuit_Name_Starting_Number
        {
            get { return _Circuit_Name_Starting_Number; }
            set { _Circuit_Name_Starting_Number = value; MarkColumnModified("Circuit_Name_Starting_Number"); }
        }

        private int _Circuit_Name_Ending_Number;
        [Column("Circuit_Name_Ending_Number")]
        public int Circuit_Name_Ending_Number
        {
            get { return _Circuit_Name_Ending_Number; }
            set { _Circuit_Name_Ending_Number = value; MarkColumnModified("Circuit_Name_Ending_Number"); }
        }

        private string _Circuit_Name_Suffix;
        [Column("Circuit_Name_Suffix")]
        public string Circuit_Name_Suffix
        {
            get { return _Circuit_Name_Suffix; }
            set { _Circuit_Name_Suffix = value; MarkColumnModified("Circuit_Name_Suffix"); }
        }

        /// <summary>
        /// Last_Number_Used is int?, so null is distinct from 0. The starting and ending numbers
        /// are plain int and report 0 when never assigned.
        /// </summary>
        private int? _Circuit_Name_Last_Number_Used;
        [Column("Circuit_Name_Last_Number_Used")]
        public int? Circuit_Name_Last_Number_Used
        {
            get { return _Circuit_Name_Last_Number_Used; }
            set { _Circuit_Name_Last_Number_Used = value; MarkColumnModified("Circuit_Name_Last_Number_Used"); }
        }
    }
}
