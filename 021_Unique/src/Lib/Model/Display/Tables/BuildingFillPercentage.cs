/*
 * Maps one row of BuildingFillPercentage: a connection key with optional building and terminal
 * keys, a Status, the count Total_Paths_In_Group, a Combined_Total and a Percentage_In_Group. Its
 * columns combine those of BuildingFillPercentage_Group and BuildingFillPercentage_Total, plus the
 * percentage. The setters only store values and mark columns; none of them computes or checks the
 * percentage against the two counts.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BuildingFillPercentage")]
    [ExplicitColumns]
    [DisplayModel]
    public class BuildingFillPercentage : CairsDBRecord<BuildingFillPercentage>
    {
        private System.Guid _ConnectionGUID;
        [Column("ConnectionGUID")]
        public System.Guid ConnectionGUID
        {
            get { return _ConnectionGUID; }
            set { _ConnectionGUID = value; MarkColumnModified("ConnectionGUID"); }
        }

        private System.Guid? _BuildingGUID;
        [Column("BuildingGUID")]
        public System.Guid? BuildingGUID
        {
            get { return _BuildingGUID; }
            set { _BuildingGUID = value; MarkColumnModified("BuildingGUID"); }
        }

        private System.Guid? _TerminalGUID;
        [Column("TerminalGUID")]
        public System.Guid? TerminalGUID
        {
            get { return _TerminalGUID; }
            set { _TerminalGUID = value; MarkColumnModified("TerminalGUID"); }
        }

        private string _Status;
        [Column("Status")]
        public string Status
        {
            get { return _Status; }
            set { _Status = value; MarkColumnModified("Status"); }
        }

        /// <summary>
        /// Total_Paths_In_Group and Combined_Total are int?, so a missing count is null, which is
        /// distinct from 0.
        /// </summary>
        private int? _Total_Paths_In_Group;
        [Column("Total_Paths_In_Group")]
        public int? Total_Paths_In_Group
        {
            get { return _Total_Paths_In_Group; }
            set { _Total_Paths_In_Group = value; MarkColumnModified("Total_Paths_In_Group"); }
        }

        private int? _Combined_Total;
        [Column("Combined_Total")]
        public int? Combined_Total
        {
            get { return _Combined_Total; }
            set { _Combined_Total = value; MarkColumnModified("Combined_Total"); }
        }

        /// <summary>
        /// Held as a string, so it needs parsing before any arithmetic, and it compares as text: in
        /// an ordinal comparison "10" sorts before "9".
        /// </summary>
        private string _Percentage_In_Group;
        [Column("Percentage_In_Group")]
        public string Percentage_In_Group
        {
            get { return _Percentage_In_Group; }
            set { _Percentage_In_Group = value; MarkColumnModified("Percentage_In_Group"); }
        }
    }
}
